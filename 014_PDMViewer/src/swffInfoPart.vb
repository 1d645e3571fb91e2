''' <summary>
''' Popup form that shows one component and offers actions on it. Callers must set PathComponent
''' before any button is used, since each action reads it. Actions that change the parent's
''' eDrawings view or address bar run through delegates passed to oformParent.Invoke, so they
''' execute on the parent form's UI thread. The other actions call the PDM vault or start a shell
''' process. Each action swallows its exceptions and then closes this form, so the popup lasts for
''' one action. Opacity rises to full while the pointer is over the form and drops back when it
''' leaves.
''' </summary>
Public Class swffInfoPart
    Private _ComponentName As String
    Private _PathComponent As String
    Private _ConfigComponent As String

    Public Property ComponentName() As String
        Get
            Return _ComponentName
        End Get
        Set(ByVal value As String)
            _ComponentName = value
        End Set
    End Property

    Public Property PathComponent() As String
        Get
            Return _PathComponent
        End Get
        Set(ByVal value As String)
            _PathComponent = value
        End Set
    End Property

    Public Property ConfigComponent() As String
        Get
            Return _ConfigComponent
        End Get
        Set(ByVal value As String)
            _ConfigComponent = value
        End Set
    End Property
    ' --------------- Déclaration des variables
    Dim oformParent As swffMain
    Dim edmVault As EPDM.Interop.epdm.IEdmVault10
    ''' <summary>
    ''' The four delegates are built once as fields and reused for every Invoke call.
    ''' </summary>
    Dim FonctionOpenViewer As New OpenViewer(AddressOf _FonctionOpenViewer)
    Dim FonctionHideViewer As New OpenViewer(AddressOf _FonctionHideViewer)
    Dim FonctionHideOtherAllViewer As New OpenViewer(AddressOf _FonctionHideAllOtherViewer)
    Dim FonctionTransparencyViewer As New OpenViewer(AddressOf _FonctionTransparencyViewer)

    ''' <summary>
    ''' VB's relaxed delegate conversion lets the parameterless subs bind to this one-argument
    ''' signature, and Invoke's single Nothing argument fills that parameter.
    ''' </summary>
    Delegate Sub OpenViewer(ByVal adresse As Object)

    Public Sub New(_oformParent As swffMain, _riedmVault As EPDM.Interop.epdm.IEdmVault10)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        oformParent = _oformParent
        edmVault = _riedmVault

    End Sub

    ' --------------- Clique ouvrir
    Private Sub swfbOpen_Click(sender As Object, e As EventArgs) Handles swfbOpen.Click
        ' Invoke blocks until the parent has navigated, so Me.Close in the target runs before this
        ' click handler returns.
        oformParent.Invoke(FonctionOpenViewer, New Object() {Nothing})
    End Sub
    Private Sub _FonctionHideViewer()
        ' Commande pour cacher un composant actif avec PDMViewer ---------------
        Try
            ' The component to hide comes from the parent's stSelectComponentName field, not from
            ' this form's ComponentName.
            oformParent.swfEDrawingView.eDrawingControlWrapper.ComponentState(oformParent.stSelectComponentName, EModelView.EMVComponentState.eMvComponentHidden) = True
        Catch ex As Exception

        End Try
        Me.Close()

    End Sub

    Private Sub _FonctionTransparencyViewer()
        Me.Close()

    End Sub

    Private Sub _FonctionHideAllOtherViewer()
        Try

            ' Visits every component index, skips empty names, and compares names without regard
            ' to case. For example, with components A, B and C and selection "b", A and C are
            ' hidden and B is shown again.
            For i = 0 To oformParent.swfEDrawingView.eDrawingControlWrapper.ComponentCount("") - 1 Step 1
                Dim compname As String = oformParent.swfEDrawingView.eDrawingControlWrapper.ComponentName("", i)
                If compname <> "" Then
                    If compname.ToLower <> oformParent.stSelectComponentName.ToLower Then
                        oformParent.swfEDrawingView.eDrawingControlWrapper.ComponentState(compname, EModelView.EMVComponentState.eMvComponentHidden) = True
                    Else
                        oformParent.swfEDrawingView.eDrawingControlWrapper.ComponentState(compname, EModelView.EMVComponentState.eMvComponentHidden) = False
                    End If
                End If
            Next

            ' A single refresh after the loop redraws the view once for all the state changes.
            oformParent.swfEDrawingView.eDrawingControlWrapper.Refresh()

        Catch ex As Exception

        End Try

        Me.Close()

    End Sub

    Private Sub _FonctionOpenViewer()

        Try
            ' The current address is saved in the Back button's Tag and the button is enabled, so
            ' the user can return to the view shown before the jump.
            oformParent.swfpbPrevious.Tag = oformParent.swfcbAddress.Text
            oformParent.swfpbPrevious.Enabled = True
            oformParent.swfcbAddress.Text = PathComponent
            ' The handler is called directly so the parent loads the new path the same way it does
            ' when the user picks an address.
            oformParent.swfcbAdress_SelectedIndexChanged(Nothing, Nothing)
        Catch ex As Exception

        End Try

        Me.Close()

    End Sub

    ' --------------- Clique aller
    Private Sub swfbGo_Click(sender As Object, e As EventArgs) Handles swfbGo.Click
        Try
            edmVault.OpenContainingFolder(PathComponent)
            ' Pauses the UI thread for one second before the form closes.
            System.Threading.Thread.Sleep(1000)
        Catch ex As Exception

        End Try
        Me.Close()
    End Sub

    ' --------------- Clique carte
    Private Sub swfbCarte_Click(sender As Object, e As EventArgs) Handles swfbCarte.Click
        Try
            Dim edmFold As EPDM.Interop.epdm.IEdmFolder5
            Dim edmFile As EPDM.Interop.epdm.IEdmFile5

            ' GetFileFromPath also fills edmFold with the containing folder, whose ID goes into
            ' the card address below.
            edmFile = edmVault.GetFileFromPath(PathComponent, edmFold)
            If edmFile IsNot Nothing Then
                ' The conisio URL is built from the vault name, folder ID and file ID. Starting it
                ' as a process lets the shell hand it to whichever handler is registered for that
                ' protocol.
                Dim adresse As String = "conisio://" & edmVault.Name & "/properties?projectid=" & edmFold.ID & "&documentid=" & edmFile.ID & "&objecttype=1"
                Dim proccess As New Process
                proccess.StartInfo.FileName = adresse
                proccess.Start()
            End If
        Catch ex As Exception

        End Try
        Me.Close()
    End Sub

    ' --------------- Clique ouvrir le fichier
    Private Sub swfbOpenSW_Click(sender As Object, e As EventArgs) Handles swfbOpenSW.Click
        Try
            Dim proc As New Process
            With proc.StartInfo
                .FileName = PathComponent
                ' The shell "open" verb starts the application associated with the file's
                ' extension.
                .Verb = "open"

            End With
            proc.Start()

        Catch ex As Exception

        End Try
        Me.Close()
    End Sub

    ' --------------- Key du texte box
    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown
        Select Case e.KeyCode
            Case Keys.A
                If e.Control Then
                    TextBox1.SelectAll()
                End If
            Case Keys.C
                If e.Control Then
                    ' Ctrl+C copies the whole text, whatever part is selected.
                    Clipboard.SetText(TextBox1.Text)
                End If
            Case Else

        End Select
    End Sub

    ' --------------- Fonction pour accentuer l'opacité du tooltip
    Private Sub swffInfoPart_MouseHover(sender As Object, e As EventArgs) Handles Panel1.MouseEnter, ToolStrip1.MouseEnter, swfpNum.MouseEnter, TextBox1.MouseEnter, MyBase.MouseEnter
        Try
            Me.Opacity = 1
        Catch ex As Exception

        End Try
    End Sub

    ' --------------- Fonction pour remettre l'opacité de base du tooltip
    Private Sub swffInfoPart_MouseLeave(sender As Object, e As EventArgs) Handles Panel1.MouseLeave, ToolStrip1.MouseLeave, swfpNum.MouseLeave, TextBox1.MouseLeave, MyBase.MouseLeave
        Try
            Me.Opacity = 0.7
        Catch ex As Exception

        End Try

    End Sub

    Private Sub swftbHide_Click(sender As Object, e As EventArgs) Handles swftbHide.Click
        oformParent.Invoke(FonctionHideViewer, New Object() {Nothing})
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles swftbHideOther.Click
        oformParent.Invoke(FonctionHideOtherAllViewer, New Object() {Nothing})
    End Sub

End Class
