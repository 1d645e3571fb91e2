' A WPF feedback dialog lets the user rate a product with one of three smileys, add an optional
' comment and send both through AddStatTimeLab. On load it shows the product name, optionally
' centres itself on CenterPoint, applies translated texts and loads the smiley images. A smiley
' click sets the rating, swaps in that smiley's selected image and enables Send, while the hover
' handlers brighten a smiley and then dim it again unless it is the selected one. The
' initialCleaning flag tracks whether the comment box still holds its placeholder text. That flag
' controls clearing on first focus, discarding on Send and the remaining-characters counter.
Imports System.Windows
Imports System.Windows.Controls

Class swfFeedback


    Public Property ProductName As String
    Public Property ProductVersion As String
    Public Property SuiteName As String
    ''' <summary>
    ''' When X plus Y is nonzero, the window is centred on this point; the default (0,0) leaves the
    ''' position unchanged.
    ''' </summary>
    Public Property CenterPoint As Point
    ''' <summary>
    ''' Stays True until the comment box first gets focus, so until then its text is treated as
    ''' placeholder rather than user input.
    ''' </summary>
    Private initialCleaning As Boolean = True
    ''' <summary>
    ''' -1 means no smiley chosen; a click sets 1 for bad, 2 for medium and 3 for good, and the
    ''' value is sent unchanged.
    ''' </summary>
    Private rating As Integer = -1

    Sub New()
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
    End Sub

    Private Sub swfFeedback_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Try
            swclToolName.Content = Me.ProductName

            ' For example, a CenterPoint of (800,500) with Width 400 and Height 300 gives Left 600
            ' and Top 350.
            If (Me.CenterPoint.X + Me.CenterPoint.Y) <> 0 Then
                Me.Left = Me.CenterPoint.X - Me.Width / 2
                Me.Top = Me.CenterPoint.Y - Me.Height / 2
            End If

            ' Give default focus to the close button
            swcbClose.Focus()

            ' Translations
            swclTitle.Content = TT_Global.rdStandard.mcmyCAD.Traduction("msg049", "", "", "", "", "")
            swctbComments.Text = TT_Global.rdStandard.mcmyCAD.Traduction("msg050", "", "", "", "", "")
            swcbClose.Content = TT_Global.rdStandard.mcmyCAD.Traduction("msg051", "", "", "", "", "")
            swcbSend.Content = TT_Global.rdStandard.mcmyCAD.Traduction("msg052", "", "", "", "", "")
            swlWarning.Content = TT_Global.rdStandard.mcmyCAD.Traduction("msg053", "", "", "", "", "")
            swcSmileyBad.ToolTip = TT_Global.rdStandard.mcmyCAD.Traduction("msg059", "", "", "", "", "")
            swcSmileyMedium.ToolTip = TT_Global.rdStandard.mcmyCAD.Traduction("msg058", "", "", "", "", "")
            swcSmileyGood.ToolTip = TT_Global.rdStandard.mcmyCAD.Traduction("msg060", "", "", "", "", "")

            ' Load images
            swcSmileyBad.Source = getImage("feedback bad.png")
            swcSmileyMedium.Source = getImage("feedback medium.png")
            swcSmileyGood.Source = getImage("feedback good.png")

            Me.UpdateLayout()

        Catch ex As Exception
            ' A failure is logged, and the window stays open with whatever was set before the
            ' exception.
            TT_Global.rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub swcSmileyBad_MouseEnter(sender As Object, e As Input.MouseEventArgs) Handles swcSmileyBad.MouseEnter, swcSmileyMedium.MouseEnter, swcSmileyGood.MouseEnter
        Dim smiley As Image = CType(sender, Image)
        smiley.Opacity = 1
    End Sub

    Private Sub swcSmileyBad_MouseLeave(sender As Object, e As Input.MouseEventArgs) Handles swcSmileyBad.MouseLeave, swcSmileyMedium.MouseLeave, swcSmileyGood.MouseLeave
        Dim smiley As Image = CType(sender, Image)

        ' The selected smiley keeps full opacity when the mouse leaves; an image with any other
        ' name returns without dimming.
        Select Case smiley.Name
            Case "swcSmileyBad"
                If Me.rating = 1 Then Exit Sub
            Case "swcSmileyMedium"
                If Me.rating = 2 Then Exit Sub
            Case "swcSmileyGood"
                If Me.rating = 3 Then Exit Sub
            Case Else
                Exit Sub
        End Select

        smiley.Opacity = 0.6
    End Sub

    ''' <summary>
    ''' All three smileys are reset to unselected images at 0.6 opacity first, so only the clicked
    ''' one ends up highlighted.
    ''' </summary>
    Private Sub swcSmiley_MouseDown(sender As Object, e As Input.MouseButtonEventArgs) Handles swcSmileyBad.MouseDown, swcSmileyMedium.MouseDown, swcSmileyGood.MouseDown
        ' reset all images
        swcSmileyBad.Source = getImage("feedback bad.png")
        swcSmileyBad.Opacity = 0.6
        swcSmileyMedium.Source = getImage("feedback medium.png")
        swcSmileyMedium.Opacity = 0.6
        swcSmileyGood.Source = getImage("feedback good.png")
        swcSmileyGood.Opacity = 0.6

        Dim smiley As Image = CType(sender, Image)
        smiley.Opacity = 1

        Select Case smiley.Name
            Case "swcSmileyBad"
                rating = 1
                smiley.Source = getImage("feedback bad select.png")
            Case "swcSmileyMedium"
                rating = 2
                smiley.Source = getImage("feedback medium select.png")
            Case "swcSmileyGood"
                rating = 3
                smiley.Source = getImage("feedback good select.png")
        End Select

        ' Enable the send button
        swcbSend.IsEnabled = True
    End Sub

    ''' <summary>
    ''' The image is loaded from the Images folder of the RdWpfTitle assembly; UriSource must be set
    ''' between BeginInit and EndInit to take effect.
    ''' </summary>
    Private Function getImage(Name As String) As System.Windows.Media.Imaging.BitmapImage
        Dim smiley As Image = New Image
        Dim imgSource As New System.Windows.Media.Imaging.BitmapImage()
        imgSource.BeginInit()
        imgSource.UriSource = New Uri(String.Format("/RdWpfTitle;component/Images/{0}", Name), UriKind.Relative)
        imgSource.EndInit()

        getImage = imgSource
    End Function

    Private Sub ToolWindow_MouseLeftButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles Me.MouseLeftButtonDown
        Try
            ' DragMove moves the window while the left button is held; it throws if the button is
            ' no longer down, which is why it is wrapped.
            Me.DragMove()
        Catch ex As Exception
            TT_Global.rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub swcbSend_MouseDown(sender As Object, e As RoutedEventArgs)
        Dim CadVersion As String
        Dim MajVer As Integer
        Dim MinVer As Integer
        Dim blOK As Boolean
        Dim txt As String

        ' If the box never had focus, its text is still the placeholder, so an empty comment is
        ' sent.
        If initialCleaning Then
            ' Just double check the comment has not been entered
            ' because the text in this field is removed at the first click in it
            ' So if no rating has been entered but a comment exists, then it is probably
            ' just a mouse click somewhere in the window
            swctbComments.Text = String.Empty
        End If

        ' Replace carriage return
        txt = swctbComments.Text.Replace(Environment.NewLine, "|").Replace("""", String.Empty)

        ' The comment text has line breaks turned into "|" and double quotes removed, e.g. two
        ' lines "a" and "b" become "a|b". The version is the vault's major version plus 1992, so
        ' major 30 gives "2022"; any failure leaves it empty.
        Try
            Dim vault As New EPDM.Interop.epdm.EdmVault5
            vault.GetVersion(MajVer, MinVer)
            CadVersion = CStr(MajVer + 1992)
        Catch ex As Exception
            CadVersion = ""
        End Try

        ' Arguments are positional; empty strings fill the fields this dialog does not supply.
        blOK = TT_Global.rdStandard.mcmyCAD.AddStatTimeLab _
                    (CadVersion,
                    "",
                    Me.rating,
                    Me.SuiteName,
                    Me.ProductVersion,
                    "",
                    Me.ProductName,
                    "",
                    "",
                    "",
                    txt)

        If blOK Then
            MessageBox.Show(Me, TT_Global.rdStandard.mcmyCAD.Traduction("msg056", "", "", "", "", ""), TT_Global.rdStandard.mcmyCAD.Traduction("msg049", "", "", "", "", ""), MessageBoxButton.OK, MessageBoxImage.Information)
        Else
            MessageBox.Show(Me, TT_Global.rdStandard.mcmyCAD.Traduction("msg057", "", "", "", "", ""), TT_Global.rdStandard.mcmyCAD.Traduction("msg049", "", "", "", "", ""), MessageBoxButton.OK, MessageBoxImage.Warning)
        End If

        ' The caller of ShowDialog learns from this whether the statistics were recorded.
        Me.DialogResult = blOK
        Me.Close()
    End Sub

    Private Sub swcbClose_MouseDown(sender As Object, e As RoutedEventArgs)
        ' Closing without sending reports False to the caller.
        Me.DialogResult = False
        Me.Close()
    End Sub

    Private Sub swctbComments_GotFocus(sender As Object, e As RoutedEventArgs) Handles swctbComments.GotFocus
        If initialCleaning Then
            swctbComments.Text = String.Empty
            initialCleaning = False
            ' The placeholder style is replaced by normal black text at size 16; the string "16"
            ' is converted to a number by VB.
            swctbComments.FontSize = "16"
            swctbComments.FontStyle = FontStyles.Normal
            swctbComments.Foreground = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromRgb(0, 0, 0))
        End If
    End Sub

    Private Sub swctbComments_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs) Handles swctbComments.TextChanged
        If initialCleaning Then Exit Sub

        ' When the text is empty, the counter label keeps its last value.
        If swctbComments.Text = String.Empty Then Exit Sub

        ' For example, MaxLength 500 and 480 typed characters leave 20, which uses msg055; a
        ' remaining count of 1 or less uses msg054 instead.
        Dim remaining As Integer = swctbComments.MaxLength - swctbComments.Text.Length

        swlCharsRemaining.Content = String.Format(If(remaining > 1, TT_Global.rdStandard.mcmyCAD.Traduction("msg055", "", "", "", "", ""),
                                                     TT_Global.rdStandard.mcmyCAD.Traduction("msg054", "", "", "", "", "")), remaining)
    End Sub
End Class
