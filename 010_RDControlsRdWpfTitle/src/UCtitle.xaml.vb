' Draws a title bar control with an application title, a suite logo and a row of round icon
' buttons (TopMost, About, Help, Sysaza, myCAD, Feedback, Log) aligned to the right. The mc*
' properties are visible in the designer; they store settings and call RedrawTitle, which shows or
' hides each icon and packs the visible ones leftward from the right edge by setting margins. Each
' icon is an ellipse with a glyph label on top. The glyph's mouse events drive a hover animation
' and click actions that open dialogs, links or help through TT_Global.rdStandard. TopMost
' handling first looks for a WinForms host form, falls back to the WPF main window, and keeps a
' "P"/"p" glyph in step with the current state.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Media
Public Class UserControlTitle
    Dim bStatSent As Boolean
    Dim bStatTitle As Boolean
    Dim bStatVersion As Boolean
    Private ParentForm As Forms.Form '// Si les WPF Window n'existe pas on utilise la fenêtre windows form

    ''' <summary>
    ''' Default title shown until mcTitle is set; RedrawTitle copies it into swclTitle2 on every
    ''' pass.
    ''' </summary>
    Private stTitle As String = "ProductName" '// Ne pas modifier
    ''' <summary>
    ''' GetExecutingAssembly returns the assembly that holds this control, so by default the text is
    ''' "v" plus this library's four-part version, not the host application's, until mcVersion
    ''' overrides it.
    ''' </summary>
    Private stVersion As String = "v" & System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString '// Ne pas modifier
    ''' <summary>
    ''' Suite name passed to the About and Feedback dialogs; RedrawTitle overwrites it for icon
    ''' types 0, 1 and 3 and leaves it unchanged for 2 or any other value.
    ''' </summary>
    Private stSuiteName As String = "myPDMtools"
    ''' <summary>
    ''' Selects the logo branch in RedrawTitle; the default 3 shows the "my" text logo.
    ''' </summary>
    Private inTypeIcon As Integer = 3

    ''' <summary>
    ''' These public flags back the mc* visibility properties; assigning them directly changes
    ''' nothing on screen until the next RedrawTitle, for example on load or resize.
    ''' </summary>
    Public Property blShowLog As Boolean = False
    Public Property blShowFeedback As Boolean = True
    Public Property blShowAbout As Boolean = True
    Public Property blShowHelp As Boolean = True
    Public Property blShowSysaza As Boolean = False
    Public Property blShowmyCAD As Boolean = False
    Public Property blShowTopMost As Boolean = True
    Public Property blShowVersion As Boolean = True
    ''' <summary>
    ''' Holds the last mcScale value for the getter only; the actual scaling is stored in
    ''' GridControl's LayoutTransform.
    ''' </summary>
    Dim dbScale As Double = 1
    ''' <summary>
    ''' Receives the language number as text through implicit conversion, so 2 becomes "2".
    ''' </summary>
    Dim stLanguage As String

#Region "PROPERTY"

    '##########################################################
    '######################## TITLE ###########################
    '##########################################################
    <Category("myCAD"), Browsable(True), DisplayName("Title"), Description("Spécifier le nom de l'applicatif")>
    Public Property mcTitle As String
        Get
            Return stTitle
        End Get
        Set(ByVal value As String)
            ' The title, icon type and visibility setters store the value and call RedrawTitle
            ' straight away, so changes show at once; if layout fails, RedrawTitle swallows the
            ' exception.
            stTitle = value
            bStatTitle = True
            RedrawTitle()
        End Set
    End Property

    '##########################################################
    '######################## VERSION #########################
    '##########################################################
    <Category("myCAD"), Browsable(True), DisplayName("Version"), Description("Spécifier la version de l'applicatif")>
    Public Property mcVersion As String
        Get
            Return stVersion
        End Get
        Set(ByVal value As String)
            ' The stored version is read only when the About or Feedback dialog opens; RedrawTitle
            ' does not display it.
            stVersion = value
            bStatVersion = True
            RedrawTitle()
        End Set
    End Property

    '##########################################################
    '######################## TYPEICON ########################
    '##########################################################
    <Category("myCAD"), Browsable(True), DisplayName("TypeIcon"), Description("Spécifier le type de la suite (0 => solteMex / 1 => SolidWatch / 2 => ...)")>
    Public Property mcTypeIcon As Integer
        Get
            Return inTypeIcon
        End Get
        Set(ByVal value As Integer)
            If value > 1 Then
                bStatSent = True
            End If
            ' Values 0 to 3 pick a logo in RedrawTitle; any other value matches no case there, so
            ' the previous logo and suite name stay.
            inTypeIcon = value
            RedrawTitle()
        End Set
    End Property

    '##########################################################
    '##################### APPARENCE ICONES ###################
    '##########################################################
    ' LOG
    <Category("myCAD"), Browsable(True), DisplayName("ShowLog"), Description("Visibilité de l'icone Log")>
    Public Property mcShowLog As Boolean
        Get
            Return blShowLog
        End Get
        Set(ByVal value As Boolean)
            blShowLog = value
            RedrawTitle()
        End Set
    End Property

    ' Link_Feedback
    <Category("myCAD"), Browsable(True), DisplayName("Show feedback"), Description("Visibilité de l'icone feedback")>
    Public Property mcShowFeedback As Boolean
        Get
            Return blShowFeedback
        End Get
        Set(ByVal value As Boolean)
            blShowFeedback = value
            RedrawTitle()
        End Set
    End Property
    ' About
    <Category("myCAD"), Browsable(True), DisplayName("ShowAbout"), Description("Visibilité de l'icone About")>
    Public Property mcShowAbout As Boolean
        Get
            Return blShowAbout
        End Get
        Set(ByVal value As Boolean)
            blShowAbout = value
            RedrawTitle()
        End Set
    End Property

    ' Aide
    <Category("myCAD"), Browsable(True), DisplayName("ShowHelp"), Description("Visibilité de l'icone d'aide")>
    Public Property mcShowHelp As Boolean
        Get
            Return blShowHelp
        End Get
        Set(ByVal value As Boolean)
            blShowHelp = value
            ' Help is forced off when rdStandard reports no internet access, so reading mcShowHelp
            ' right after setting True can return False; the check runs only when the property is
            ' set, so a later connection does not bring the icon back by itself.
            If blShowHelp = True Then
                If TT_Global.rdStandard.mcmyCAD.IsInternet = False Then
                    blShowHelp = False
                End If
            End If
            RedrawTitle()
        End Set
    End Property

    ' Sysaza
    <Category("myCAD"), Browsable(True), DisplayName("ShowSysaza"), Description("Visibilité de l'icone Sysaza")>
    Public Property mcShowSysaza As Boolean
        Get
            Return blShowSysaza
        End Get
        Set(ByVal value As Boolean)
            blShowSysaza = False
            RedrawTitle()
        End Set
    End Property

    ' MyCAD
    <Category("myCAD"), Browsable(True), DisplayName("ShowmyCAD"), Description("Visibilité de l'icone myCAD")>
    Public Property mcShowmyCAD As Boolean
        Get
            Return blShowmyCAD
        End Get
        Set(ByVal value As Boolean)
            blShowmyCAD = False
            RedrawTitle()
        End Set
    End Property

    ' TopMost
    <Category("myCAD"), Browsable(True), DisplayName("ShowTopMost"), Description("Visibilité de l'icone TopMost")>
    Public Property mcShowTopMost As Boolean
        Get
            Return blShowTopMost
        End Get
        Set(ByVal value As Boolean)
            blShowTopMost = value
            RedrawTitle()
        End Set
    End Property

    ' Version
    <Category("myCAD"), Browsable(True), DisplayName("ShowVersion"), Description("Visibilité de la version")>
    Public Property mcShowVersion As Boolean
        Get
            Return blShowVersion
        End Get
        Set(ByVal value As Boolean)
            blShowVersion = value
            RedrawTitle()
        End Set
    End Property

    '##########################################################
    '##################### SCALE TITLE ########################
    '##########################################################
    <Category("myCAD"), Browsable(True), DisplayName("Scale"), Description("Spécifier l'échelle de la title (gestion des PPP)")>
    Public Property mcScale As Double
        Get
            Return dbScale
        End Get
        Set(value As Double)
            ' Reuses the ScaleTransform already on GridControl and sets both axes to the same
            ' value. Because it is a LayoutTransform, WPF remeasures the grid, so 1.5 enlarges
            ' both the drawn content and the space it claims by half.
            Dim scaleTr As ScaleTransform = GridControl.LayoutTransform

            scaleTr.ScaleX = value
            scaleTr.ScaleY = value

            dbScale = value

            GridControl.LayoutTransform = scaleTr
        End Set
    End Property

    '##########################################################
    '################ LANGUAGE APPLICATION ####################
    '##########################################################
    <Category("myCAD"), Browsable(True), DisplayName("Scale"), Description("Forcer la langue de l'application")>
    Public WriteOnly Property mcLanguage As Integer
        Set(ByVal value As Integer)
            Try
                ' -1 means keep the current language; any other number goes to
                ' rdStandard.SetLanguage and the tooltips are read again in that language.
                ' Exceptions are swallowed, leaving the previous tooltips.
                If value <> -1 Then
                    stLanguage = value
                    TT_Global.rdStandard.SetLanguage(value)
                    Traduction()
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property

    '##########################################################
    '################## FORCER LA FORM PARENTE ################
    '##########################################################
    <Category("myCAD"), Browsable(True), DisplayName("ParentForm"), Description("Forcer la fenêtre parente dans le cas de plusieurs form ouverte dans l'application")>
    Public WriteOnly Property mcParentForm As Forms.Form
        Set(ByVal value As Forms.Form)
            ' A Nothing value is ignored, so once a form is forced it cannot be cleared; FindForm
            ' returns it ahead of any open form.
            If value IsNot Nothing Then
                ParentForm = value
            End If
        End Set
    End Property
#End Region

#Region "MOUSE_ENTER / MOUSE_LEAVE"
    ''' <summary>
    ''' Hover handlers are attached to the glyph labels (the *2 elements) that sit over each circle,
    ''' and pass the matching circle so both animate together.
    ''' </summary>
    Private Sub Link_myCAD_MouseEnter(sender As Object, e As MouseEventArgs) Handles Link_myCAD2.MouseEnter
        Effect_MouseEnter(Link_myCAD, Link_myCAD2)
    End Sub
    Private Sub Link_myCAD_MouseLeave(sender As Object, e As MouseEventArgs) Handles Link_myCAD2.MouseLeave
        Effect_MouseLeave(Link_myCAD, Link_myCAD2)
    End Sub
    Private Sub Link_About_MouseEnter(sender As Object, e As MouseEventArgs) Handles Link_About2.MouseEnter
        Effect_MouseEnter(Link_About, Link_About2)
    End Sub
    Private Sub Link_About_MouseLeave(sender As Object, e As MouseEventArgs) Handles Link_About2.MouseLeave
        Effect_MouseLeave(Link_About, Link_About2)
    End Sub
    Private Sub Link_TopMost_MouseEnter(sender As Object, e As MouseEventArgs) Handles Link_TopMost2.MouseEnter
        Effect_MouseEnter(Link_TopMost, Link_TopMost2)
    End Sub
    Private Sub Link_TopMost_MouseLeave(sender As Object, e As MouseEventArgs) Handles Link_TopMost2.MouseLeave
        Effect_MouseLeave(Link_TopMost, Link_TopMost2)
    End Sub
    Private Sub Link_Log_MouseEnter(sender As Object, e As MouseEventArgs) Handles Link_Log2.MouseEnter
        Effect_MouseEnter(Link_Log, Link_Log2)
    End Sub
    Private Sub Link_Log_MouseLeave(sender As Object, e As MouseEventArgs) Handles Link_Log2.MouseLeave
        Effect_MouseLeave(Link_Log, Link_Log2)
    End Sub
    Private Sub Link_Help_MouseEnter(sender As Object, e As MouseEventArgs) Handles Link_Help2.MouseEnter
        Effect_MouseEnter(Link_Help, Link_Help2)
    End Sub
    Private Sub Link_Help_MouseLeave(sender As Object, e As MouseEventArgs) Handles Link_Help2.MouseLeave
        Effect_MouseLeave(Link_Help, Link_Help2)
    End Sub
    Private Sub Link_Sysaza_MouseEnter(sender As Object, e As MouseEventArgs) Handles Link_Sysaza2.MouseEnter
        Effect_MouseEnter(Link_Sysaza, Link_Sysaza2)
    End Sub
    Private Sub Link_Sysaza_MouseLeave(sender As Object, e As MouseEventArgs) Handles Link_Sysaza2.MouseLeave
        Effect_MouseLeave(Link_Sysaza, Link_Sysaza2)
    End Sub
    Private Sub Link_Link_Feedback_MouseEnter(sender As Object, e As MouseEventArgs) Handles Link_Feedback2.MouseEnter
        Effect_MouseEnter(Link_Feedback, Link_Feedback2)
    End Sub
    Private Sub Link_Link_Feedback_MouseLeave(sender As Object, e As MouseEventArgs) Handles Link_Feedback2.MouseLeave
        Effect_MouseLeave(Link_Feedback, Link_Feedback2)
    End Sub
    ''' <summary>
    ''' Both logo variants share one hover effect, style 1, which ignores the element arguments and
    ''' scales the logo circles and labels directly.
    ''' </summary>
    Private Sub Logo_myCAD_MouseEnter(sender As Object, e As MouseEventArgs) Handles Logo_myCAD2.MouseEnter, Logo_myCAD3.MouseEnter
        Effect_MouseEnter(Nothing, Nothing, Nothing, 1)
        Effect_MouseEnter(Nothing, Nothing, Nothing, 1)
    End Sub
    Private Sub Logo_myCAD_MouseLeave(sender As Object, e As MouseEventArgs) Handles Logo_myCAD2.MouseLeave, Logo_myCAD3.MouseLeave
        Effect_MouseLeave(Nothing, Nothing, 1)
        Effect_MouseLeave(Nothing, Nothing, 1)
    End Sub

    ''' <summary>
    ''' Style 0 highlights one icon and needs both _Circle and _Label. It gives the circle a copied
    ''' shadow, a dark fill (red for the Log icon), a white stroke and a white glyph, and grows
    ''' circle, glyph and optional image from 1.0 to 1.4 over 0.1 s. Style 1 grows the logo group to
    ''' 1.1 instead.
    ''' </summary>
    Private Sub Effect_MouseEnter(_Circle As Shapes.Ellipse, _Label As System.Windows.Controls.Label, Optional _Image As System.Windows.Controls.Image = Nothing, Optional _Style As Integer = 0)
        Try
            ' The logo circle's shadow serves as the template; style 0 clones it so recolouring
            ' does not alter the logo, while style 1 recolours the logo's own shadow in place.
            Dim Shadow As Media.Effects.DropShadowEffect = Circle_myCAD1.Effect
            Dim animation As Media.Animation.DoubleAnimation = New Media.Animation.DoubleAnimation
            animation.Duration = New Duration(TimeSpan.FromSeconds(0.1))
            animation.AutoReverse = False

            Select Case _Style
                Case 0
                    animation.From = 1.0
                    animation.To = 1.4

                    Shadow = Shadow.Clone()
                    Shadow.Color = Color.FromRgb(115, 171, 201)
                    Shadow.Opacity = 50 / 100
                    _Circle.Effect = Shadow

                    If _Label Is Link_Log2 Then
                        _Circle.Fill = New SolidColorBrush(Color.FromRgb(196, 21, 76))
                    Else
                        _Circle.Fill = New SolidColorBrush(Color.FromRgb(45, 45, 45))
                    End If

                    _Label.Foreground = New SolidColorBrush(Color.FromRgb(255, 255, 255))

                    _Circle.Stroke = New SolidColorBrush(Color.FromRgb(255, 255, 255))
                    _Circle.StrokeThickness = 1

                    ' One transform is shared, so circle, glyph and image scale in step; the
                    ' centre comes from the circle's size, so a 30 px circle scales about (15, 15)
                    ' and stays centred on its slot.
                    Dim ScaleUp As ScaleTransform = New ScaleTransform()
                    ScaleUp.CenterX = _Circle.Width / 2
                    ScaleUp.CenterY = _Circle.Height / 2

                    _Circle.RenderTransform = ScaleUp
                    If _Label IsNot Nothing Then _Label.RenderTransform = ScaleUp
                    If _Image IsNot Nothing Then _Image.RenderTransform = ScaleUp

                    ' Animating X and Y with the same animation keeps the circle round; with
                    ' AutoReverse off, the enlarged size holds until Effect_MouseLeave runs.
                    ScaleUp.BeginAnimation(ScaleTransform.ScaleXProperty, animation)
                    ScaleUp.BeginAnimation(ScaleTransform.ScaleYProperty, animation)
                Case 1
                    animation.From = 1.0
                    animation.To = 1.1

                    Shadow.Color = Color.FromRgb(45, 45, 45)
                    Shadow.Opacity = 50 / 100

                    Dim ScaleUp As ScaleTransform = New ScaleTransform()
                    ScaleUp.CenterX = Circle_myCAD1.Width / 2
                    ScaleUp.CenterY = Circle_myCAD1.Height / 2

                    Circle_myCAD1.RenderTransform = ScaleUp
                    Circle_myCAD2.RenderTransform = ScaleUp
                    Logo_myCAD2.RenderTransform = ScaleUp
                    Logo_myCAD3.RenderTransform = ScaleUp

                    ScaleUp.BeginAnimation(ScaleTransform.ScaleXProperty, animation)
                    ScaleUp.BeginAnimation(ScaleTransform.ScaleYProperty, animation)
            End Select
        Catch ex As Exception
            ' Animation errors are shown in a message box, while click errors go to the log
            ' through rdStandard.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Undoes Effect_MouseEnter for the same style. Style 0 removes the shadow, restores the white
    ''' fill, the dark stroke and the glyph colour (red for Log, dark grey otherwise), and shrinks
    ''' from 1.4 back to 1.0. Style 1 shrinks the logo group from 1.1 and sets its shadow to black.
    ''' </summary>
    Private Sub Effect_MouseLeave(_Circle As Shapes.Ellipse, _Label As System.Windows.Controls.Label, Optional _Style As Integer = 0)
        Try
            Dim Shadow As Media.Effects.DropShadowEffect = Circle_myCAD1.Effect
            Dim animation As Media.Animation.DoubleAnimation = New Media.Animation.DoubleAnimation
            animation.Duration = New Duration(TimeSpan.FromSeconds(0.1))
            animation.AutoReverse = False

            Select Case _Style
                Case 0
                    animation.From = 1.4
                    animation.To = 1.0

                    _Circle.Effect = Nothing

                    If _Label Is Link_Log2 Then
                        _Label.Foreground = New SolidColorBrush(Color.FromRgb(196, 21, 76))
                    Else
                        _Label.Foreground = New SolidColorBrush(Color.FromRgb(45, 45, 45))
                    End If

                    _Circle.Fill = New SolidColorBrush(Color.FromRgb(255, 255, 255))
                    _Circle.Stroke = New SolidColorBrush(Color.FromRgb(45, 45, 45))
                    _Circle.StrokeThickness = 1

                    ' A fresh transform replaces the enlarged one, and its animation starts at
                    ' 1.4, so the shrink begins from the size the hover left.
                    Dim ScaleUp As ScaleTransform = New ScaleTransform()
                    ScaleUp.CenterX = _Circle.Width / 2
                    ScaleUp.CenterY = _Circle.Height / 2

                    _Circle.RenderTransform = ScaleUp
                    If _Label IsNot Nothing Then _Label.RenderTransform = ScaleUp
                    ScaleUp.BeginAnimation(ScaleTransform.ScaleXProperty, animation)
                    ScaleUp.BeginAnimation(ScaleTransform.ScaleYProperty, animation)
                Case 1
                    animation.From = 1.1
                    animation.To = 1.0

                    Shadow.Color = Colors.Black
                    Shadow.Opacity = 50 / 100

                    Dim ScaleUp As ScaleTransform = New ScaleTransform()
                    ScaleUp.CenterX = Circle_myCAD1.Width / 2
                    ScaleUp.CenterY = Circle_myCAD1.Height / 2

                    Circle_myCAD1.RenderTransform = ScaleUp
                    Circle_myCAD2.RenderTransform = ScaleUp
                    Logo_myCAD3.RenderTransform = ScaleUp
                    Logo_myCAD2.RenderTransform = ScaleUp

                    ScaleUp.BeginAnimation(ScaleTransform.ScaleXProperty, animation)
                    ScaleUp.BeginAnimation(ScaleTransform.ScaleYProperty, animation)
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
#End Region

#Region "MOUSE_DOWN"
    ''' <summary>
    ''' Opens the About dialog modally, passing title, version and suite name; the point from
    ''' Service.GetCenterPoint is handed to the dialog as its CenterPoint. Errors are written to the
    ''' log through rdStandard.
    ''' </summary>
    Private Sub Link_About_MouseDown(sender As Object, e As MouseEventArgs) Handles Link_About2.MouseDown
        Try
            Dim CenterPoint = Service.GetCenterPoint()
            ' This local hides the field of the same name but holds the same text, read through
            ' mcVersion.
            Dim stVersion As String = mcVersion

            Dim swfA As New RdWpfTitle.swfAbout

            swfA.ProductName = Me.mcTitle
            swfA.ProductVersion = stVersion
            swfA.SuiteName = Me.stSuiteName
            swfA.WindowStartupLocation = WindowStartupLocation.CenterOwner
            swfA.CenterPoint = CenterPoint
            swfA.ShowDialog()

        Catch ex As Exception
            ' Err is the Visual Basic error object, passed to the logger alongside the exception.
            TT_Global.rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Double-clicking the text logo, or pressing the image logo, reveals the Log icon; mcShowLog's
    ''' setter triggers the redraw that makes room for it.
    ''' </summary>
    Private Sub Logo_myCAD_MouseDown(sender As Object, e As MouseEventArgs) Handles Logo_myCAD2.MouseDoubleClick, Logo_myCAD3.MouseDown
        Try
            mcShowLog = True
        Catch ex As Exception
            TT_Global.rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
    Private Sub Link_Sysaza_MouseDown(sender As Object, e As MouseEventArgs) Handles Link_Sysaza2.MouseDown
        Try
            ' First takes the first link of set 3 and throws on an empty result, which is logged
            ' instead of opening anything.
            Dim LinkLogo As String = TT_Global.rdStandard.mcmyCAD.GetWebSiteLink(3).First

            TT_Global.rdStandard.mcStandard.LinkWebSite(LinkLogo)
        Catch ex As Exception
            TT_Global.rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
    Private Sub Link_Help_MouseDown(sender As Object, e As MouseEventArgs) Handles Link_Help2.MouseDown
        Try
            ' Help is requested with the current title as its first argument.
            TT_Global.rdStandard.mcmyCAD.ShowHelp(mcTitle, "", Nothing)
        Catch ex As Exception
            TT_Global.rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Toggles always-on-top on the window hosting the control: a form found by FindForm comes
    ''' first, otherwise the WPF main window. With neither, the state stays False and the glyph
    ''' shows "p".
    ''' </summary>
    Private Sub Link_TopMost_MouseDown(sender As Object, e As MouseEventArgs) Handles Link_TopMost2.MouseDown
        Try
            Dim blStateTopMost As Boolean = False

            Dim f As Forms.Form = FindForm()

            If f IsNot Nothing Then
                f.TopMost = Not f.TopMost

                blStateTopMost = f.TopMost
            Else
                Dim w As Windows.Window = FindWindow()

                If w IsNot Nothing Then
                    w.Topmost = Not w.Topmost

                    blStateTopMost = w.Topmost
                End If
            End If

            ' Glyph "P" marks the window as topmost and "p" as normal; StateTopMost and SetTopMost
            ' apply the same rule.
            Link_TopMost2.Content = If(blStateTopMost = True, "P", "p")
        Catch ex As Exception
            TT_Global.rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
    Private Sub Link_myCAD_MouseDown(sender As Object, e As MouseEventArgs) Handles Link_myCAD2.MouseDown
        Try
            ' Same pattern as the Sysaza link, using link set 0.
            Dim LinkLogo As String = TT_Global.rdStandard.mcmyCAD.GetWebSiteLink(0).First

            TT_Global.rdStandard.mcStandard.LinkWebSite(LinkLogo)
        Catch ex As Exception
            TT_Global.rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
    Private Sub Link_Log_MouseDown(sender As Object, e As MouseEventArgs) Handles Link_Log2.MouseDown
        Try
            Dim swfL As New RdWpfTitle.swfLog

            swfL.ProductName = Me.mcTitle

            ' A True dialog result hides the Log icon again until something sets mcShowLog back.
            If swfL.ShowDialog = True Then
                mcShowLog = False
            End If
        Catch ex As Exception
            TT_Global.rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the other icons, this click is taken on the circle as well as on the glyph.
    ''' </summary>
    Private Sub Link_Feedback_MouseDown(sender As Object, e As MouseEventArgs) Handles Link_Feedback2.MouseDown, Link_Feedback.MouseDown
        Try
            Dim f As Forms.Form = FindForm()
            Dim CenterPoint = Service.GetCenterPoint()
            Dim stVersion As String = mcVersion

            Dim swfF As New RdWpfTitle.swfFeedback
            swfF.ProductName = Me.mcTitle
            swfF.ProductVersion = stVersion
            swfF.SuiteName = Me.stSuiteName
            swfF.WindowStartupLocation = WindowStartupLocation.CenterOwner
            swfF.CenterPoint = CenterPoint

            ' Saves the host's topmost state and clears it while the modal feedback dialog is
            ' open, then restores it; a True result hides the feedback icon.
            Dim blStateTopMost As Boolean = StateTopMost()
            SetTopMost(False)

            If swfF.ShowDialog = True Then
                mcShowFeedback = False
            End If

            SetTopMost(blStateTopMost)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Applies a topmost state through the same host lookup as StateTopMost, and updates the glyph
    ''' even when no host window is found.
    ''' </summary>
    Private Sub SetTopMost(blTopMost As Boolean)
        Dim f As Forms.Form = FindForm()

        If f IsNot Nothing Then
            f.TopMost = blTopMost
        Else
            Dim w As Windows.Window = FindWindow()

            If w IsNot Nothing Then
                w.Topmost = blTopMost
            End If
        End If

        Link_TopMost2.Content = If(blTopMost = True, "P", "p")
    End Sub
#End Region

    Private Sub UserControlTitle_IsVisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles Me.IsVisibleChanged
        ' Called for its side effect: StateTopMost refreshes the P/p glyph, so the button matches
        ' a host whose topmost flag changed while the control was hidden.
        Dim blStateTopMost As Boolean = StateTopMost()
    End Sub
    Private Sub UserControlTitle_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Try
            ' Order on load: sync the glyph with the host, load translated tooltips, then lay out
            ' icons and logo.
            Dim blStateTopMost As Boolean = StateTopMost()

            Traduction()

            RedrawTitle()
        Catch ex As Exception
            TT_Global.rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Reads each tooltip from rdStandard by message key with five empty extra arguments;
    ''' mcLanguage calls this again after a language switch.
    ''' </summary>
    Private Sub Traduction()
        Link_TopMost2.ToolTip = TT_Global.rdStandard.mcmyCAD.Traduction("msg006", "", "", "", "", "")
        Link_myCAD2.ToolTip = TT_Global.rdStandard.mcmyCAD.Traduction("msg002", "", "", "", "", "")
        Link_Sysaza2.ToolTip = TT_Global.rdStandard.mcmyCAD.Traduction("msg003", "", "", "", "", "")
        Link_Help2.ToolTip = TT_Global.rdStandard.mcmyCAD.Traduction("msg001.1", "", "", "", "", "")
        Link_About2.ToolTip = TT_Global.rdStandard.mcmyCAD.Traduction("msg005", "", "", "", "", "")
        Link_Log2.ToolTip = TT_Global.rdStandard.mcmyCAD.Traduction("msg007.1", "", "", "", "", "")
        Link_Feedback2.ToolTip = TT_Global.rdStandard.mcmyCAD.Traduction("msg007.1", "", "", "", "", "")
        Link_Feedback2.ToolTip = TT_Global.rdStandard.mcmyCAD.Traduction("msg048", "", "", "", "", "")
    End Sub
    Private Sub UserControlTitle_SizeChanged(sender As Object, e As SizeChangedEventArgs) Handles Me.SizeChanged
        ' Reapplies visibility, margins, title text and logo after every resize.
        RedrawTitle()
    End Sub
    ''' <summary>
    ''' Reads the host's topmost flag without changing it, trying FindForm first and FindWindow
    ''' second; returns False when neither finds a window, and sets the glyph to match.
    ''' </summary>
    Private Function StateTopMost() As Boolean
        Dim blStateTopMost As Boolean = False

        Dim f As Forms.Form = FindForm()

        If f IsNot Nothing Then
            blStateTopMost = f.TopMost
        Else
            Dim w As Windows.Window = FindWindow()

            If w IsNot Nothing Then
                blStateTopMost = w.Topmost
            End If
        End If

        Link_TopMost2.Content = If(blStateTopMost = True, "P", "p")

        Return blStateTopMost
    End Function
    ''' <summary>
    ''' Lays the icons out from right to left. Each visible icon takes a 42 px slot, measured as a
    ''' right margin. Hidden icons take no slot, so the rest close up. The order from the right edge
    ''' is TopMost, About, Help, Sysaza, myCAD, Feedback, Log. Example with TopMost, About and
    ''' Help visible: TopMost keeps its XAML margin of 20, About goes to 62, Help to 104, and the
    ''' next slot would be 146.
    ''' </summary>
    Private Sub RedrawTitle()
        Try
            ' inPosition is the right margin for the next visible icon, inSpace the width of one
            ' slot, and inDec a base top offset for the glyph labels.
            Dim inPosition As Integer = 20
            Dim inSpace As Integer = 42
            Dim inDec As Integer = 6

            If blShowTopMost = True Then
                Link_TopMost.Visibility = Visibility.Visible
                Link_TopMost2.Visibility = Visibility.Visible
                ' TopMost's margins are not set here, so only its slot is counted.
                inPosition += inSpace
            Else
                ' Hidden rather than Collapsed; since positions come from inPosition alone, a
                ' hidden icon simply does not advance it.
                Link_TopMost.Visibility = Visibility.Hidden
                Link_TopMost2.Visibility = Visibility.Hidden
            End If

            If blShowAbout = True Then
                Link_About.Visibility = Visibility.Visible
                Link_About2.Visibility = Visibility.Visible
                Link_About.Margin = New Thickness(0, 13, inPosition, 0)
                ' The glyph is nudged against its circle: circles all sit 13 px down, while each
                ' glyph gets its own offset, here a top of 9 and one pixel further right than its
                ' circle.
                Link_About2.Margin = New Thickness(0, inDec + 3, inPosition - 1, 0)
                inPosition += inSpace
            Else
                Link_About.Visibility = Visibility.Hidden
                Link_About2.Visibility = Visibility.Hidden
            End If

            If blShowHelp = True Then
                Link_Help.Visibility = Visibility.Visible
                Link_Help2.Visibility = Visibility.Visible
                Link_Help.Margin = New Thickness(0, 13, inPosition, 0)
                Link_Help2.Margin = New Thickness(0, inDec + 3, inPosition, 0)
                inPosition += inSpace
            Else
                Link_Help.Visibility = Visibility.Hidden
                Link_Help2.Visibility = Visibility.Hidden
            End If

            If blShowSysaza = True Then
                Link_Sysaza.Visibility = Visibility.Visible
                Link_Sysaza2.Visibility = Visibility.Visible
                Link_Sysaza.Margin = New Thickness(0, 13, inPosition, 0)
                ' Sysaza's glyph uses a fixed top of 14 instead of inDec and sits 5 px further
                ' right than its circle.
                Link_Sysaza2.Margin = New Thickness(0, 14, inPosition - 5, 0)
                inPosition += inSpace
            Else
                Link_Sysaza.Visibility = Visibility.Hidden
                Link_Sysaza2.Visibility = Visibility.Hidden
            End If

            If blShowmyCAD = True Then
                Link_myCAD.Visibility = Visibility.Visible
                Link_myCAD2.Visibility = Visibility.Visible
                Link_myCAD.Margin = New Thickness(0, 13, inPosition, 0)
                Link_myCAD2.Margin = New Thickness(0, inDec + 5, inPosition - 5, 0)
                inPosition += inSpace
            Else
                Link_myCAD.Visibility = Visibility.Hidden
                Link_myCAD2.Visibility = Visibility.Hidden
            End If

            If blShowFeedback = True Then
                Link_Feedback.Visibility = Visibility.Visible
                Link_Feedback2.Visibility = Visibility.Visible
                Link_Feedback.Margin = New Thickness(0, 13, inPosition, 0)
                ' Thickness takes Double values, so the half-pixel offset of 1.5 is kept as is.
                Link_Feedback2.Margin = New Thickness(0, inDec + 5, inPosition - 1.5, 0)
                inPosition += inSpace
            Else
                Link_Feedback.Visibility = Visibility.Hidden
                Link_Feedback2.Visibility = Visibility.Hidden
            End If

            If blShowLog = True Then
                Link_Log.Visibility = Visibility.Visible
                Link_Log2.Visibility = Visibility.Visible
                Link_Log.Margin = New Thickness(0, 13, inPosition, 0)
                Link_Log2.Margin = New Thickness(0, inDec + 4, inPosition - 1, 0)
                inPosition += inSpace
            Else
                Link_Log.Visibility = Visibility.Hidden
                Link_Log2.Visibility = Visibility.Hidden
            End If

            ' The title text is refreshed on every redraw, so mcTitle changes appear at once.
            swclTitle2.Content = stTitle

            ' Logo branch: 0, 1 and 3 show the text logo, each with its own text, size, top offset
            ' and suite name; 2 shows the image logo Logo_myCAD3 instead and keeps the current
            ' suite name.
            Select Case inTypeIcon
                Case 0
                    Logo_myCAD2.Content = "my"
                    Logo_myCAD2.FontSize = 30
                    ' The logo's right margin is the final inPosition, so it sits left of all
                    ' visible icons; with TopMost, About and Help shown that margin is 146, and
                    ' inDec - 5 gives a top of 1.
                    Logo_myCAD2.Margin = New Thickness(10, inDec - 5, inPosition, 0)
                    stSuiteName = "solteMex"

                    Logo_myCAD2.Visibility = Visibility.Visible
                    Logo_myCAD3.Visibility = Visibility.Hidden
                Case 1
                    Logo_myCAD2.Content = "SW"
                    Logo_myCAD2.FontSize = 28
                    ' Top offset of 5 here against 1 for the "my" logo, with a font 2 points
                    ' smaller.
                    Logo_myCAD2.Margin = New Thickness(10, inDec - 1, inPosition, 0)
                    stSuiteName = "SolidWatch"

                    Logo_myCAD2.Visibility = Visibility.Visible
                    Logo_myCAD3.Visibility = Visibility.Hidden
                Case 2
                    Logo_myCAD2.Visibility = Visibility.Hidden
                    Logo_myCAD3.Visibility = Visibility.Visible
                Case 3
                    Logo_myCAD2.Content = "my"
                    Logo_myCAD2.FontSize = 30
                    Logo_myCAD2.Margin = New Thickness(10, inDec - 5, inPosition, 0)
                    stSuiteName = "myPDMtools"

                    Logo_myCAD2.Visibility = Visibility.Visible
                    Logo_myCAD3.Visibility = Visibility.Hidden
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns the forced ParentForm if set. Otherwise it returns the first visible open WinForms
    ''' form whose InvokeRequired is False, which for a form with a handle means it belongs to the
    ''' calling thread. It returns Nothing when no form qualifies or the enumeration throws, for
    ''' example if OpenForms changes during the loop.
    ''' </summary>
    Private Function FindForm() As Forms.Form
        Try
            ' Force la fenêtre mère
            If ParentForm IsNot Nothing Then
                Return ParentForm
            Else
                ' Recherche la FORM mère
                For Each fm As Forms.Form In Forms.Application.OpenForms
                    If fm.Visible = True Then
                        If fm.InvokeRequired = False Then

                            Return fm
                        End If
                    End If
                Next

                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Falls back to the WPF application's main window; Application here is
    ''' System.Windows.Application, whose Current is Nothing when the process has no WPF application
    ''' object, such as a WinForms program.
    ''' </summary>
    Private Function FindWindow() As Windows.Window
        Try
            If Application.Current IsNot Nothing Then
                Return Application.Current.MainWindow
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
