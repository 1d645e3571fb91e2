' Draws a collapsible panel with a 26-pixel title strip holding a gradient band, a caption, a
' state icon and an optional check box, and restacks sibling panels when one is folded. A title
' click, or a change to Expand, goes through swfpAll_MouseDown, which sets the height and shows or
' hides tagged children. A title click also calls AllControlLocalize to move the other panels of
' an AUTO-tagged parent, and both paths then raise the expand events. Property setters store their
' value and call swfpAll_Paint with no event data, which only invalidates, so the drawing happens
' on the next Paint message. SetColor chooses the palette from ColorStyle and PanelStyle and greys
' it while the panel is disabled. It does nothing until the panel sits on a form, so the first
' real paint calls it once.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Public Class UserPanel
    Inherits System.Windows.Forms.Panel

    'Change Log 19/02/2014
    '+ Ajout d'une propriété AlwaysRefresh
    '+ Ajout d'un test : si pas de parent, on rafraichit tout de suite

#Region "Properties"

    ''' <summary>
    ''' Its values run from 0 to 8, the same range as the nine slots GetIcons fills in pIcon.
    ''' </summary>
    Enum e_Icons
        Simple
        Collapsed
        Expanded
        SimpleDisable
        ArrowUp
        ArrowDown
        Arrow
        Bobble
        BobbleDisable
    End Enum

    ''' <summary>
    ''' Only BorderNone (0), BorderDefault (1), AsTitle (2), SingleBorder (3) and BorderNoneTitle
    ''' (4) are distinct values. Every other name equals one of them, so a form that sets, say,
    ''' Square gets exactly the SingleBorder behaviour, and the Select Case blocks below need handle
    ''' only these five.
    ''' </summary>
    Public Enum inBorderSyle
        BorderNone             'sans bordure
        BorderDefault     'bordure classique
        AsTitle                  'bordure à la couleur du titre
        SingleBorder
        BorderNoneTitle
        Rounded = BorderDefault
        Title = AsTitle
        TitleOnly = BorderNoneTitle
        Line = SingleBorder
        ' Names the forms of 022 and 023 use.
        Gradient_B = BorderDefault
        SizeHeight = BorderDefault
        SizeAll = BorderDefault
        dégradé = BorderDefault
        Lowered2 = SingleBorder
        Panel = BorderDefault
        ' Names the forms of 017 use.
        NoBorder = BorderNone
        No_Border = BorderNone
        none = BorderNone
        UseNoBorder = BorderNone
        Top = AsTitle
        OnlyTop1 = AsTitle
        Border_et_Title = AsTitle
        All = SingleBorder
        Complet = SingleBorder
        FullBorder = SingleBorder
        Square = SingleBorder
        Squar = SingleBorder
        Square_Line = SingleBorder
        Rectangle = SingleBorder
        Solid = SingleBorder
        OneLine = SingleBorder
        InnerBorder = SingleBorder
        BottomBorder = SingleBorder
        BorderBottom = SingleBorder
        Border_et_Background = SingleBorder
        Border_et_Step_Line = SingleBorder
        DefaultStyle = BorderDefault
        Standard = BorderDefault
        Normal = BorderDefault
        WinForm = BorderDefault
        Round = BorderDefault
        RoundBorder = BorderDefault
        Round_Line = BorderDefault
        Style_1_round = BorderDefault
        Circle_Top_down = BorderDefault
        UseMicrosoftsStyleBoder = BorderDefault
        UseMicrosoftsStyleBoderGradiant = BorderDefault
        Highlite = BorderDefault
        RaisedInner = BorderDefault
        Flat = BorderDefault
        Stretch = BorderDefault
        _2 = BorderDefault
        ' Names the forms of 001, 015 and 020 use.
        Curve = BorderDefault
        StdSwExpressColors = BorderDefault
        Line1 = SingleBorder
        FrameIn = SingleBorder
        NoLine = BorderNone
        HideBorder = BorderNone
        ' The name the form of 014 uses.
        LineTop = SingleBorder
        ' Names the forms of 024 and 029 use.
        StyleSky = AsTitle
        StyleSilver = SingleBorder
        [Double] = SingleBorder
        Triple = SingleBorder
        ' Names the message task panel of 016 uses.
        Flat3 = SingleBorder
        Flat4 = SingleBorder
        ' Names the option dialogs of 005 use.
        BasStyle = BorderDefault
        RectRounded = BorderDefault
        Trait = SingleBorder
        DottedVertical = SingleBorder
        DottedHorizontal = SingleBorder
        SolidThickVertical = SingleBorder
        PanelLine_Bar_Down = SingleBorder
        ThickPlate = BorderDefault
        Only3Side = SingleBorder
        ' Names the forms of 007 and 018 use.
        Aucun = BorderNone
        RoundedRectangle = BorderDefault
        RoundedDiagonals = BorderDefault
        Style1 = BorderDefault
        Bottom = SingleBorder
        Bottom_Middle_and_Top = SingleBorder
        Full = SingleBorder
        inFull = SingleBorder
        LeftRigth = SingleBorder
        ' Names the option pages of 004 and 011 use.
        Style2 = AsTitle
        Style4 = SingleBorder
        Tab = AsTitle
        Only_Top = AsTitle
        PanelWhithTitleAndEdge = AsTitle
        eRectangle = SingleBorder
        TopBottom = SingleBorder
        _2007Style = BorderDefault
        ' Names the forms of 003 use.
        Radio = SingleBorder
        Group = SingleBorder
        Version2 = BorderDefault
        Both = SingleBorder
        BorderStyle_4 = SingleBorder
        BorderStyle_3 = SingleBorder
        W2000 = BorderDefault
        VsNetStyle = BorderDefault
        RoundedBorder = BorderDefault
        No_StandardSingle = BorderNone
        FlatBorder = SingleBorder
        All_Border_StandardSingleWithHighlight = SingleBorder
    End Enum

    ''' <summary>
    ''' Only Custom (-1) and Classic (0) are distinct. Every other name equals Classic, so SetColor
    ''' and the icon drawing only ever see these two cases.
    ''' </summary>
    Public Enum inColorStyle
        Custom = -1
        Classic = 0
        [Default] = Classic
        Standard = Classic
        ' Names the forms of 022 and 023 use.
        Control = Classic
        BackWhite = Classic
        ActiveCaption = Classic
        GradientHorizontal = Classic
        GradientColor = Classic
        ' Names the forms of 017 use.
        _0 = Classic
        BackColor = Classic
        BackColors = Classic
        BlackStyle = Classic
        ByVAsp = Classic
        ColorTitle1_Title2_RemplissageHorizontal = Classic
        Gradient = Classic
        interne = Classic
        L2H = Classic
        Normal = Classic
        OneColorScheme = Classic
        PanelStyle = Classic
        Plain = Classic
        Style5 = Classic
        Style_1_color = Classic
        System = Classic
        SystemColor = Classic
        Systeme = Classic
        UseColorSolid = Classic
        WinForm = Classic
        Withe = Classic
        ' Names the forms of 001, 015 and 020 use.
        None = Classic
        NoColor = Classic
        MonoColor = Classic
        Grey = Classic
        Color = Classic
        ' Names the forms of 024 and 029 use.
        StyleStandard = Classic
        Flat = Classic
        Default1 = Classic
        ' Names the option dialogs of 005 use.
        inStandard = Classic
        PrimaryColor = Classic
        Blue = Classic
        BlueStyle = Classic
        Gradient2 = Classic
        DefaultColor = Classic
        ' Names the forms of 007 and 018 use.
        Degrade = Classic
        Office2003 = Classic
        Title1 = Classic
        ' Names the option pages of 004 and 011 use.
        Blue_Light = Classic
        Simple = Classic
        Title = Classic
        eGradient = Classic
        Office = Classic
        _2007Style = Classic
        ' Names the forms of 003 use.
        Title_defaut = Classic
        ColorStyle_1 = Classic
        myDefault = Classic
        Gradient3 = Classic
        Color1 = Classic
    End Enum

    ''' <summary>
    ''' Backs both Text and Title, so setting either one changes the caption the other returns.
    ''' </summary>
    Private mText As String = "Entrer votre titre"
    Private mBorderWidht As Integer = 1
    ''' <summary>
    ''' This is the height restored when the panel expands again. A title click that collapses the
    ''' panel first overwrites it with the current height when that height is above 30.
    ''' </summary>
    Private mExpandHight As Integer = 200
    Private mExpand As Boolean = True
    Private mFont As Font = New Font("Microsoft Sans Serif", 11, FontStyle.Bold, GraphicsUnit.Point)

    Private mFontColor As Color = Color.FromArgb(30, 30, 30)
    Private mFontOutlineColor As Color
    Private mBackColorTitle1 As Color = Color.FromArgb(CType(255, Byte), CType(230, Byte), CType(230, Byte), CType(230, Byte))
    Private mBackColorTitle2 As Color = Color.FromArgb(CType(255, Byte), CType(200, Byte), CType(200, Byte), CType(200, Byte))
    Private mBackColor As Color
    Private mBorderColor As Color

    ''' <summary>
    ''' This is the vertical gap, in pixels, that AllControlLocalize leaves between stacked sibling
    ''' panels.
    ''' </summary>
    Private mStep As Integer = 15
    Private mBorderStyle As inBorderSyle = inBorderSyle.BorderDefault
    Private mColorStyle As inColorStyle = inColorStyle.Classic

    Private mAlwaysRefresh As Boolean = False

    ' Palette held before greying, so it can be put back when the panel is enabled again.
    Private mEnabledColors As Color() = Nothing

    ''' <summary>
    ''' Holds ten slots, but GetIcons fills only indices 0 to 8, and swfpAll_Paint picks among them
    ''' by style, expanded state and Enabled.
    ''' </summary>
    Private pIcon(9) As Image
    ''' <summary>
    ''' This rectangle reaches one pixel past each edge, so the background fill covers the whole
    ''' client area. UserPanel_Resize rebuilds it with the title rectangle whenever the size
    ''' changes.
    ''' </summary>
    Private oRectangle As Rectangle = New Rectangle(-1, -1, Me.Width + 2, Me.Height + 2)
    Private oRectangleTitle As Rectangle = New Rectangle(0, 0, Me.Width - 1, 24)

    ''' <summary>
    ''' This holds the Graphics of the Paint event in progress and is only valid while swfpAll_Paint
    ''' runs.
    ''' </summary>
    Private oGraphics As Graphics

#End Region



    ''' <summary>
    ''' The check box is added once at a fixed spot in the title strip, where it is transparent and
    ''' has no caption. CheckboxMargin moves only the caption beside it, never the box itself.
    ''' </summary>
    Sub New()
        InitializeComponent()
        GetIcons()


        If Not Me.Controls.Contains(_checkbox) Then Me.Controls.Add(_checkbox)
        _checkbox.Location = New Drawing.Point(30, -2)
        _checkbox.Height = 30
        _checkbox.Width = 30
        _checkbox.Text = ""
        _checkbox.BackColor = Color.Transparent

        'Réduction du clignotement
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer, True)
        Me.UpdateStyles()
    End Sub

    ''' <summary>
    ''' Zero until the first real paint. swfpAll_Paint sets it to 1 there and calls SetColor, which
    ''' could not apply the palette during construction because the panel had no form yet.
    ''' </summary>
    Private PreviousTimeStamp As Integer = 0


#Region "Public Methods"

    ''' <summary>
    ''' Skips the case where both dimensions are zero. Otherwise it refits the background and title
    ''' rectangles to the new size, with the title kept at 24 pixels high.
    ''' </summary>
    Private Overloads Sub UserPanel_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.Width + Me.Height > 0 Then
            oRectangle = New Rectangle(-1, -1, Me.Width + 2, Me.Height + 2)
            oRectangleTitle = New Rectangle(0, 0, Me.Width - 1, 24)
            Me.UpdateStyles()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the palette for the new state: greyed when disabled, held colours restored when
    ''' enabled. It then queues a repaint.
    ''' </summary>
    Private Overloads Sub UserPanel_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        Try
            SetColor()
            swfpAll_Paint(Me, Nothing)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Serves two callers. A real click carries event data and may toggle the state, while the
    ''' Expand setter passes Nothing so that only the stored mExpand is applied. Both paths end by
    ''' showing or hiding the children and raising mcAfterExpandChange.
    ''' </summary>
    Private Sub swfpAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Try
            ' A click on a hidden panel returns here, before mcAfterExpandChange is raised;
            ' setting Expand while hidden still applies the height and the children's state.
            If Not Me.Visible AndAlso Not (e Is Nothing) Then Return
            If Not (e Is Nothing) Then
                ' Only BorderDefault and BorderNone fold on a click. AsTitle, BorderNoneTitle and
                ' SingleBorder ignore the click, but siblings are still restacked.
                If Not (mBorderStyle = inBorderSyle.AsTitle Or mBorderStyle = inBorderSyle.BorderNoneTitle Or mBorderStyle = inBorderSyle.SingleBorder) Then

                    Dim oPoint As Point
                    oPoint = e.Location
                    ' The title strip is 26 pixels high, so only a press above y = 26 toggles the
                    ' panel.
                    If oPoint.Y < 26 Then
                        ' The open height is remembered only while the panel is taller than 30.
                        ' This stops a collapsed height of 26 from becoming the height to expand
                        ' back to.
                        If Me.Height > 30 Then
                            mExpandHight = Me.Height
                        End If
                        If Me.Expand Then
                            ' Sets the field rather than Expand, whose setter would re-enter
                            ' swfpAll_MouseDown; mcAfterExpandChange is raised at the end here.
                            mExpand = False
                            Me.Height = 26
                        Else
                            mExpand = True
                            Me.Height = mExpandHight
                        End If
                        ' mcExpandChange fires only for a click that toggles the state.
                        ' mcAfterExpandChange, raised at the end, fires for every call that is not
                        ' returned early.
                        RaiseEvent mcExpandChange(Me, Me.Expand)
                    End If
                End If
                'procedure de deplacement des controles automatique
                AllControlLocalize()
            Else
                ' Reached from the Expand setter, which has already stored the new state. Here the
                ' matching height is applied.
                If Me.Expand Then
                    Me.Height = mExpandHight
                Else
                    Me.Height = 26
                End If
            End If
            HideShowControls(Me, Me.Expand)
            Me.Refresh()
        Catch ex As Exception
        End Try
        RaiseEvent mcAfterExpandChange(Me, Me.Expand)
    End Sub

    ''' <summary>
    ''' Carries the new state right after a title click changes it, before the children are shown or
    ''' hidden and before the panel is refreshed.
    ''' </summary>
    Public Event mcExpandChange(ByVal sender As Object, ByVal Expanded As Boolean)
    ''' <summary>
    ''' Raised after the height, the children and the repaint are done. It is raised even if a step
    ''' inside the Try failed, because the Catch is empty.
    ''' </summary>
    Public Event mcAfterExpandChange(ByVal sender As Object, ByVal Expanded As Boolean)

    <Category("myCAD"), _
   Browsable(False), _
   DisplayName("mcBackColorTitle"), _
   Description("Arriere plan du titre")> _
   Public Property BackColorTitle() As Color
        Get
            Return _BackColorTitle
        End Get
        Set(ByVal Value As Color)
            _BackColorTitle = Value
        End Set
    End Property
    ''' <summary>
    ''' BackColorTitle and ShowHighlight only store their value. Nothing in the drawing or colour
    ''' code shown here reads it.
    ''' </summary>
    Dim _BackColorTitle As Color

    <Category("myCAD"), _
   Browsable(False), _
   DisplayName("mcShowHighlight"), _
   Description("Surbrillance du pane lorsque la souris passe dessus")> _
   Public Property ShowHighlight() As Boolean
        Get
            Return _ShowHighlight
        End Get
        Set(ByVal Value As Boolean)
            _ShowHighlight = Value
        End Set
    End Property
    Dim _ShowHighlight As Boolean

    <Category("myCAD"), _
   Browsable(True), _
   DisplayName("mcColorStyle"), _
   Description("Spécifier le style du panel")> _
   Public Property ColorStyle() As inColorStyle
        Get
            Return mColorStyle
        End Get
        Set(ByVal Value As inColorStyle)
            mColorStyle = Value
            SetColor()
            swfpAll_Paint(Me, Nothing)
        End Set
    End Property

    <Category("myCAD"), _
   Browsable(False), _
   DisplayName("mcText"), _
   Description("Spécifier le texte associé au panel")> _
   Public Overrides Property Text() As String
        Get
            Return mText
        End Get
        Set(ByVal Value As String)
            mText = Value
            swfpAll_Paint(Me, Nothing)
        End Set
    End Property

    <Category("myCAD"), _
   Browsable(True), _
   DisplayName("mcTitle"), _
   Description("Spécifier le texte associé au panel")> _
   Public Property Title() As String
        Get
            Return mText
        End Get
        Set(ByVal Value As String)
            mText = Value
            swfpAll_Paint(Me, Nothing)
        End Set
    End Property

    <Category("myCAD"), _
   Browsable(True), _
   DisplayName("mcExpand"), _
   Description("Panel étendu ou réduit")> _
   Property Expand() As Boolean
        Get
            ' Reads the stored state only. The setter does more than store: it also resizes the
            ' panel and shows or hides the children.
            Return mExpand
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                mExpand = True
            Else
                mExpand = False
            End If
            ' Passing Nothing makes swfpAll_MouseDown apply the stored state without testing a
            ' click position. For example, setting False sets the height to 26 and hides the
            ' tagged children.
            swfpAll_MouseDown(Me, Nothing)
        End Set
    End Property

    <Category("myCAD"), _
    Browsable(True), _
    DisplayName("mcExpandHight"), _
    Description("Hauteur du panel étendu")> _
    Public Property ExpandHight() As Integer
        Get
            Return mExpandHight
        End Get
        Set(ByVal Value As Integer)
            ' The new height takes effect only on the next expand. It does not resize a panel that
            ' is already open.
            mExpandHight = Value
            swfpAll_Paint(Me, Nothing)
        End Set
    End Property

    <Category("myCAD"), _
  Browsable(True), _
  DisplayName("mcStepLine"), _
  Description("Distance verticale entre deux panels")> _
  Public Property StepLine() As Integer
        Get
            Return mStep
        End Get
        Set(ByVal Value As Integer)
            mStep = Value
            swfpAll_Paint(Me, Nothing)
        End Set
    End Property

    <Category("myCAD"), _
  Browsable(True), _
  DisplayName("mcTitleColor"), _
  Description("Couleur du titre")> _
  Property TitleColor() As Color
        Get
            Return mFontColor
        End Get
        Set(ByVal Value As Color)
            ' A change made while the panel is disabled is dropped. This keeps the greyed colours
            ' and the palette held in mEnabledColors unchanged until the panel is enabled again.
            If Not Me.Enabled Then Return
            mFontColor = Value
            swfpAll_Paint(Me, Nothing)
        End Set
    End Property

    <Category("myCAD"), _
  Browsable(True), _
  DisplayName("mcTitleColorUp"), _
  Description("Arriere plan du titre couleur superieur (dégradé)")> _
  Public Property BackColorTitle1() As Color
        Get
            Return mBackColorTitle1
        End Get
        Set(ByVal Value As Color)
            If Not Me.Enabled Then Return
            mBackColorTitle1 = Value
            swfpAll_Paint(Me, Nothing)
        End Set
    End Property

    <Category("myCAD"), _
   Browsable(True), _
   DisplayName("mcTitleColorDown"), _
   Description("Arriere plan du titre couleur inférieur (dégradé)")> _
    Public Property BackColorTitle2() As Color
        Get
            Return mBackColorTitle2
        End Get
        Set(ByVal Value As Color)
            If Not Me.Enabled Then Return
            mBackColorTitle2 = Value
            swfpAll_Paint(Me, Nothing)
        End Set
    End Property

    <Category("myCAD"), _
   Browsable(True), _
   DisplayName("mcBorderColor"), _
   Description("Couleur des bordures")> _
   Public Property BorderColor() As Color
        Get
            Return mBorderColor
        End Get
        Set(ByVal Value As Color)
            If Not Me.Enabled Then Return
            mBorderColor = Value
            swfpAll_Paint(Me, Nothing)
        End Set
    End Property

    <Category("myCAD"), _
  Browsable(True), _
  DisplayName("mcTitleFont"), _
  Description("Police du titre")> _
  Public Property TitleFont() As Font
        Get
            Return mFont
        End Get
        Set(ByVal Value As Font)
            mFont = Value
            swfpAll_Paint(Me, Nothing)
        End Set
    End Property

    <Category("myCAD"), _
  Browsable(True), _
  DisplayName("mcBorderWidht"), _
  Description("Epaisseur des bordures")> _
  Public Property BorderWidht() As Integer
        Get
            Return mBorderWidht
        End Get
        Set(ByVal Value As Integer)
            ' Sets both the pen width of the outer border and the inset of the border rectangle in
            ' swfpAll_Paint.
            mBorderWidht = Value
            swfpAll_Paint(Me, Nothing)
        End Set
    End Property

    <Category("myCAD"), _
  Browsable(True), _
  DisplayName("mcPanelStyle"), _
  Description("Style du panel" & vbLf & "BorderNone = Sans cadre (avec la bande dégradé à gauche, réduction possible)" & vbLf & "BorderDefault =    " & _
              vbLf & "AsTitle =  " & vbLf & "SingleBorder = " & vbLf & "BorderNoneTitle = Sans cadre (avec la bande dégradé à gauche, pas de réduction possible)")> _
  Public Property PanelStyle() As inBorderSyle
        Get
            Return mBorderStyle
        End Get
        Set(ByVal Value As inBorderSyle)
            ' The new style can change both the palette and the title font, because Classic resets
            ' the font according to PanelStyle.
            mBorderStyle = Value
            SetColor()
            swfpAll_Paint(Me, Nothing)
        End Set
    End Property

    <Category("myCAD"), _
  Browsable(True), _
  DisplayName("mcAlwaysRefresh"), _
  Description("Reconstruit le panel même si il n'y a pas de formulaire parent (SelectMaterial, LocalHelp par exemple)")> _
  Public Property AlwaysRefresh() As Boolean
        Get
            Return mAlwaysRefresh
        End Get
        Set(ByVal Value As Boolean)
            mAlwaysRefresh = Value
        End Set
    End Property

#Region "Checkbox"

    Public _checkbox As New CheckBox

    <Category("myCAD"), _
    Browsable(True), _
    DisplayName("Checkbox Enabled"), _
    Description("Ajoute une checkbox au titre")> _
    Public Property CheckboxEnabled() As Boolean
        Get
            Return _checkBoxEnabled
        End Get
        Set(ByVal Value As Boolean)
            _checkBoxEnabled = Value
            ' This only shows or hides the box. The caption moves on the next paint, when
            ' swfpAll_Paint places it after the box and its margins.
            _checkbox.Visible = _checkBoxEnabled
            swfpAll_Paint(Me, Nothing)
        End Set
    End Property
    Dim _checkBoxEnabled As Boolean


    <Category("myCAD"), _
      Browsable(True), _
      DisplayName("Checkbox Margin"), _
      Description("Margin de la checkbox")> _
    Public Property CheckboxMargin() As Padding
        Get
            Return _checkBoxMargin
        End Get
        Set(ByVal Value As Padding)
            _checkBoxMargin = Value
            swfpAll_Paint(Me, Nothing)
        End Set
    End Property

    Dim _checkBoxMargin As New Padding(3, 3, 3, 3)
#End Region

#End Region

#Region "Private Methods"

    Private Sub swfpAll_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Try


            ' This radius is used for every rounded rectangle drawn in the panel.
            Dim iRound As Integer = 4

            ' Property setters pass Nothing here; with no Graphics the call requests a repaint and
            ' returns, so their change shows on the next Paint message.
            If e Is Nothing Then
                Me.Invalidate()
                Return
            End If
            ' A size of zero in either dimension leaves nothing to draw, and it would give
            ' gradient brushes an empty rectangle.
            If Me.Width = 0 Or Me.Height = 0 Then Return

            ' Unless AlwaysRefresh is set, painting is skipped while the panel has no form, or
            ' while the form or the direct parent is hidden. Those panels are drawn once they
            ' become visible.
            If mAlwaysRefresh = False Then
                Dim oForm As Form
                oForm = Me.FindForm
                If oForm Is Nothing Then Return


                If oForm.Visible = False Then Return


                If Not Me.Parent Is Nothing Then
                    If Me.Parent.Visible = False Then Return
                End If

            End If

            oGraphics = e.Graphics
            oGraphics.SmoothingMode = SmoothingMode.AntiAlias

            If PreviousTimeStamp = 0 Then
                PreviousTimeStamp = 1
                SetColor()
            End If

            With oGraphics
                ' Clears the whole panel, including the one-pixel margin of oRectangle, before the
                ' title and border are drawn on top.
                Using oBackBrush As New SolidBrush(Me.BackColor)
                    .FillRectangle(oBackBrush, oRectangle)
                End Using
            End With

            Dim iOffsetTitleBorder As Integer
            iOffsetTitleBorder = Me.BorderWidht
            Dim orectangleTitleInside As Rectangle
            ' Computes a rectangle inset by the border width on each side of the title. The title
            ' is drawn on oRectangleTitle itself, so nothing below reads this one.
            orectangleTitleInside = New Rectangle(oRectangleTitle.X + iOffsetTitleBorder, oRectangleTitle.Y + iOffsetTitleBorder, oRectangleTitle.Width - (iOffsetTitleBorder * 2), oRectangleTitle.Height - (iOffsetTitleBorder * 2))

            Dim oRectangleTitleUP As Rectangle
            ' The 24-pixel title is split at half its height. For example, the top half covers y 0
            ' to 12 and the bottom half covers y 12 to 24.
            oRectangleTitleUP = New Rectangle(oRectangleTitle.X, oRectangleTitle.Y, oRectangleTitle.Width, oRectangleTitle.Height / 2)
            Dim oRectangleTitleDOWN As Rectangle
            oRectangleTitleDOWN = New Rectangle(oRectangleTitle.X, oRectangleTitle.Y + oRectangleTitle.Height / 2, oRectangleTitle.Width, oRectangleTitle.Height / 2)

            Dim oLineColor As Color
            ' Takes the average of the two title colours, channel by channel. The Classic greys
            ' 230 and 200 give 115 + 100 = 215, the colour where the two gradient halves meet.
            oLineColor = Color.FromArgb((mBackColorTitle1.R / 2) + (mBackColorTitle2.R / 2), (mBackColorTitle1.G / 2) + (mBackColorTitle2.G / 2), (mBackColorTitle1.B / 2) + (mBackColorTitle2.B / 2))

            Select Case PanelStyle
                ' The title is drawn as two gradients: title 1 to the middle colour, then the
                ' middle colour to title 2. A border-coloured outline and a back-coloured inner
                ' outline, one pixel in, are drawn over it.
                Case inBorderSyle.BorderDefault, inBorderSyle.AsTitle
                    Dim oBackGrandientTitleUp As New LinearGradientBrush(oRectangleTitleUP, Me.mBackColorTitle1, oLineColor, LinearGradientMode.Vertical)
                    Dim oBackGrandientTitleDown As New LinearGradientBrush(oRectangleTitleDOWN, oLineColor, Me.mBackColorTitle2, LinearGradientMode.Vertical)
                    Using oBorderPen As New Pen(mBorderColor), oInnerPen As New Pen(Me.BackColor)
                        ' Each half is filled with its own gradient, clipped to that half.
                        oGraphics.SetClip(oRectangleTitleUP)
                        oGraphics.FillRoundedRectangle(oBackGrandientTitleUp, oRectangleTitle, iRound)
                        oGraphics.SetClip(oRectangleTitleDOWN)
                        oGraphics.FillRoundedRectangle(oBackGrandientTitleDown, oRectangleTitle, iRound)
                        oGraphics.ResetClip()
                        oGraphics.DrawRoundedRectangle(oBorderPen, oRectangleTitle, iRound)
                        oGraphics.DrawRoundedRectangle(oInnerPen, Rectangle.Inflate(oRectangleTitle, -1, -1), iRound)
                    End Using
                    oBackGrandientTitleUp.Dispose()
                    oBackGrandientTitleDown.Dispose()
                ' Flat styles get no gradient title. The strip is filled with the back colour, so
                ' only the caption and icon stand out.
                Case inBorderSyle.SingleBorder, inBorderSyle.BorderNone, inBorderSyle.BorderNoneTitle
                    Using oTitleBrush As New SolidBrush(Me.BackColor)
                        oGraphics.FillRectangle(oTitleBrush, oRectangleTitle)
                    End Using
            End Select

            Dim o As Font
            o = mFont

            Dim oHGraphics As SizeF
            oHGraphics = oGraphics.MeasureString(mText, o)
            Dim iTextPosition As Single
            ' The caption starts after the check box and its margins plus 10 pixels. The default
            ' margins of 3 and the 30-pixel box give 3 + 30 + 3 + 10 = 46. Without the box, the
            ' caption starts at 30.
            If Me.CheckboxEnabled Then
                iTextPosition = Me.CheckboxMargin.Left + _checkbox.Size.Width + Me.CheckboxMargin.Right + 10
            Else
                iTextPosition = 30
            End If
            Using oBorderBrush As New SolidBrush(Me.mBorderColor), oOutlineBrush As New SolidBrush(mFontOutlineColor), oFontBrush As New SolidBrush(mFontColor),
                  oBackPen As New Pen(Me.BackColor, 2), oLinePen As New Pen(oLineColor, 1), oBorderWidthPen As New Pen(mBorderColor, mBorderWidht), oIconPen As New Pen(Color.FromArgb(33, 85, 130), 1)
                Select Case PanelStyle
                    ' In the flat styles the caption is drawn in the border colour, shifted 5
                    ' pixels left. Its vertical position 13 - height / 2 centres it on the middle
                    ' of the 26-pixel strip.
                    Case inBorderSyle.BorderNone
                        oGraphics.DrawString(mText, mFont, oBorderBrush, iTextPosition - 5, 13 - oHGraphics.Height / 2)

                    Case inBorderSyle.SingleBorder
                        oGraphics.DrawString(mText, mFont, oBorderBrush, iTextPosition - 5, 13 - oHGraphics.Height / 2)
                    Case Else
                        ' Outside Custom, the caption is first stamped in the outline colour one
                        ' pixel left, right, above and below the final position. The text colour
                        ' drawn on top then shows a one-pixel halo.
                        If ColorStyle <> inColorStyle.Custom Then
                            oGraphics.DrawString(mText, mFont, oOutlineBrush, iTextPosition + 0, 13 - oHGraphics.Height / 2)
                            oGraphics.DrawString(mText, mFont, oOutlineBrush, iTextPosition + 2, 13 - oHGraphics.Height / 2)
                            oGraphics.DrawString(mText, mFont, oOutlineBrush, iTextPosition + 1, 14 - oHGraphics.Height / 2)
                            oGraphics.DrawString(mText, mFont, oOutlineBrush, iTextPosition + 1, 12 - oHGraphics.Height / 2)
                        End If
                        oGraphics.DrawString(mText, mFont, oFontBrush, iTextPosition + 1, 13 - oHGraphics.Height / 2)
                End Select


                Select Case PanelStyle
                    Case inBorderSyle.BorderDefault
                        Dim iOffsetBorder As Single
                        ' Centres the pen on the panel edge so the whole stroke stays inside. A
                        ' width of 3 gives 3 / 2 - 0.5 = 1, and the rectangle is Width - 3 wide.
                        iOffsetBorder = mBorderWidht / 2 - 0.5
                        oGraphics.DrawRoundedRectangle(oBorderWidthPen, New Rectangle(iOffsetBorder, iOffsetBorder, Me.Width - mBorderWidht, Me.Height - mBorderWidht), iRound)
                        ' Classic shows the image for the current state (pIcon 2 open, pIcon 1
                        ' closed, pIcon 3 when disabled). It then draws a 2-pixel back-colour ring
                        ' and a ring in the middle title colour around it. Custom draws only an
                        ' arrow image.
                        If Expand Then
                            Select Case mColorStyle
                                Case inColorStyle.Classic

                                    If Me.Enabled Then
                                        oGraphics.DrawImage(Me.pIcon(2), 5, 2, 20, 20)
                                    Else
                                        oGraphics.DrawImage(Me.pIcon(3), 5, 2, 20, 20)
                                    End If
                                    oGraphics.DrawEllipse(oBackPen, 5, 2, 19, 19)
                                    oGraphics.DrawEllipse(oLinePen, 4, 1, 21, 21)

                                Case inColorStyle.Custom
                                    oGraphics.DrawImage(Me.pIcon(4), 10, 8)
                            End Select
                        Else
                            Select Case Me.mColorStyle
                                Case inColorStyle.Classic

                                    If Me.Enabled Then
                                        oGraphics.DrawImage(Me.pIcon(1), 5, 3, 20, 20)
                                    Else
                                        oGraphics.DrawImage(Me.pIcon(3), 5, 3, 20, 20)
                                    End If
                                    oGraphics.DrawEllipse(oBackPen, 5, 2, 19, 19)
                                    oGraphics.DrawEllipse(oLinePen, 4, 1, 21, 21)

                                Case inColorStyle.Custom
                                    oGraphics.DrawImage(Me.pIcon(5), 10, 8)
                            End Select
                        End If

                    Case inBorderSyle.BorderNoneTitle
                        ' Draws a vertical band 14 pixels wide from under the icon down to the
                        ' bottom of the panel, fading from title colour 2, or Gainsboro when
                        ' disabled, to the back colour. This style cannot fold, so the band is
                        ' always drawn.
                        Dim oRectPoint As New Rectangle(6, 15, 14, Me.Height - 15)
                        Dim oBruh As Brush

                        If Me.Enabled Then
                            oBruh = New Drawing2D.LinearGradientBrush(oRectPoint, mBackColorTitle2, BackColor, LinearGradientMode.Vertical)
                            oGraphics.FillRectangle(oBruh, oRectPoint)
                            oGraphics.DrawImage(Me.pIcon(0), 3, 3, 20, 20)
                        Else
                            oBruh = New Drawing2D.LinearGradientBrush(oRectPoint, Color.Gainsboro, BackColor, LinearGradientMode.Vertical)
                            oGraphics.FillRectangle(oBruh, oRectPoint)
                            oGraphics.DrawImage(Me.pIcon(3), 3, 3, 20, 20)
                        End If
                        oBruh.Dispose()
                        oGraphics.DrawEllipse(oBackPen, 3, 3, 19, 19)
                    Case inBorderSyle.BorderNone
                        ' The band under the icon appears only while the panel is open in Classic.
                        ' Custom replaces the icon with a beige disc and an arrow image in both
                        ' states.
                        If Expand Then
                            Select Case mColorStyle
                                Case inColorStyle.Classic
                                    Dim oRectPoint As New Rectangle(6, 15, 14, Me.Height - 15)
                                    Dim oBruh As Brush = New Drawing2D.LinearGradientBrush(oRectPoint, mBackColorTitle2, BackColor, LinearGradientMode.Vertical)
                                    oGraphics.FillRectangle(oBruh, oRectPoint)
                                    oBruh.Dispose()
                                    If Me.Enabled Then
                                        oGraphics.DrawImage(Me.pIcon(2), 3, 3, 20, 20)
                                    Else
                                        oGraphics.DrawImage(Me.pIcon(3), 3, 3, 20, 20)
                                    End If
                                    oGraphics.DrawEllipse(oBackPen, 3, 3, 19, 19)

                                Case inColorStyle.Custom
                                    oGraphics.FillEllipse(Brushes.Beige, 5, 5, 16, 16)
                                    oGraphics.DrawEllipse(oIconPen, 5, 5, 16, 16)
                                    oGraphics.DrawImage(Me.pIcon(6), 9, 9)
                            End Select
                        Else
                            Select Case mColorStyle
                                Case inColorStyle.Classic
                                    If Me.Enabled Then
                                        oGraphics.DrawImage(Me.pIcon(1), 3, 3, 20, 20)
                                        oGraphics.DrawEllipse(oBackPen, 3, 3, 19, 19)
                                    Else
                                        oGraphics.DrawImage(Me.pIcon(3), 3, 3, 20, 20)
                                    End If

                                Case inColorStyle.Custom
                                    oGraphics.FillEllipse(Brushes.Beige, 5, 5, 16, 16)
                                    oGraphics.DrawEllipse(oIconPen, 5, 5, 16, 16)
                                    oGraphics.DrawImage(Me.pIcon(6), 9, 9)
                            End Select
                        End If

                    ' AsTitle always draws the outer border. Its icon is drawn only while
                    ' expanded, so a collapsed AsTitle panel shows no icon.
                    Case inBorderSyle.AsTitle
                        oGraphics.DrawRoundedRectangle(oBorderWidthPen, New Rectangle(mBorderWidht / 2 - 0.5, mBorderWidht / 2 - 0.5, Me.Width - mBorderWidht, Me.Height - mBorderWidht), iRound)

                        If Expand Then
                            Select Case Me.mColorStyle
                                Case inColorStyle.Classic

                                    If Me.Enabled Then
                                        oGraphics.DrawImage(Me.pIcon(0), 5, 2, 20, 20)
                                    Else
                                        oGraphics.DrawImage(Me.pIcon(3), 5, 2, 20, 20)
                                    End If
                                    oGraphics.DrawEllipse(oBackPen, 5, 2, 19, 19)
                                    oGraphics.DrawEllipse(oLinePen, 4, 1, 21, 21)
                                Case inColorStyle.Custom
                                    oGraphics.DrawImage(Me.pIcon(6), 10, 8)
                            End Select
                        End If
                    Case inBorderSyle.SingleBorder
                        ' This band is narrower, 10 pixels at x = 8, and uses pIcon 7, or pIcon 8
                        ' when disabled, in place of the state icons. This style also ignores
                        ' title clicks.
                        Dim oRectPoint As New Rectangle(8, 15, 10, Me.Height - 15)
                        Dim oBruh As Brush

                        If Me.Enabled Then
                            oBruh = New Drawing2D.LinearGradientBrush(oRectPoint, mBackColorTitle2, BackColor, LinearGradientMode.Vertical)
                        Else
                            oBruh = New Drawing2D.LinearGradientBrush(oRectPoint, Color.Gainsboro, BackColor, LinearGradientMode.Vertical)
                        End If

                        oGraphics.FillRectangle(oBruh, oRectPoint)
                        oBruh.Dispose()

                        If Me.Enabled Then
                            oGraphics.DrawImage(Me.pIcon(7), 3, 3, 20, 20)
                        Else
                            oGraphics.DrawImage(Me.pIcon(8), 3, 3, 20, 20)
                        End If


                        oGraphics.DrawEllipse(oBackPen, 4, 4, 17, 17)
                End Select
            End Using

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>Restacks the panels of the parent (Tag AUTO); the callers of 017 and 024 pass Localize, which restacks the same way.</summary>
    Sub AllControlLocalize(Optional Localize As Boolean = True)
        Try

            Dim oPanelParent As Control
            oPanelParent = Me.Parent

            If oPanelParent Is Nothing Then Return
            If oPanelParent.Tag Is Nothing Then Return
            ' Restacking happens only when the parent's Tag reads AUTO in any letter case. Under
            ' any other parent, folding a panel leaves its siblings where they are.
            If oPanelParent.Tag.ToString.ToUpper <> "AUTO" Then Return
            Dim iNext As Integer = 0
            Dim oControl As Control
            Dim oControlList As New List(Of Control)
            For Each oControl In oPanelParent.Controls
                ' Matches the exact type name, so only panels of this class are stacked. Other
                ' controls on the parent keep their place.
                If oControl.GetType.Name = "UserPanel" Then
                    If oControlList.Contains(oControl) = False Then
                        oControlList.Add(oControl)
                    End If
                End If
            Next oControl

            ' Sorting by Top keeps the panels' current visual order. The topmost panel stays put
            ' and becomes the anchor for the others.
            oControlList = (From m As Control In oControlList Order By m.Top).ToList


            For Each oControl In oControlList

                ' Each later panel is placed at the previous panel's bottom plus this panel's
                ' StepLine. For example, a first panel at Top 10 that is 26 high puts the next one
                ' at 10 + 26 + 15 = 51.
                If iNext <> 0 Then
                    oControl.Top = iNext + mStep
                End If
                iNext = oControl.Top + oControl.Height
            Next


        Catch ex As Exception
        End Try
    End Sub


    Sub HideShowControls(ByVal _Owner As Control, ByVal _Expand As Boolean)

        Try

            ' Children are hidden only when the panel has really shrunk to title height. A panel
            ' still taller than 28 pixels, such as a style that does not fold, keeps its children
            ' visible.
            If Not _Expand Then
                If Me.Height > 28 Then
                    Return
                End If
            End If
            Dim oCtrl As Control
            For Each oCtrl In _Owner.Controls
                ' Only tagged children follow the state. Untagged ones, including the title check
                ' box, and those tagged Hide are left as they are.
                If Not oCtrl.Tag Is Nothing Then
                    If oCtrl.Tag.ToString <> "Hide" Then
                        oCtrl.Visible = _Expand
                    End If
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    Sub SetColor()

        Try
            ' Without a form there is nothing to apply. The first paint, through
            ' PreviousTimeStamp, calls this again once the panel is placed.
            If Me.FindForm Is Nothing Then Return
            Select Case ColorStyle
                Case inColorStyle.Custom
                    ' Custom keeps the colours set through the properties. When the panel is
                    ' enabled after greying, it takes back the ones held before.
                    If Me.Enabled AndAlso mEnabledColors IsNot Nothing Then
                        mFontColor = mEnabledColors(0)
                        mFontOutlineColor = mEnabledColors(1)
                        mBackColorTitle1 = mEnabledColors(2)
                        mBackColorTitle2 = mEnabledColors(3)
                        mBorderColor = mEnabledColors(4)
                    End If
                ' Classic overwrites the colours and the title font set through the properties;
                ' Custom keeps them, restoring the ones held before greying.
                Case inColorStyle.Classic
                    mFontColor = Color.FromArgb(30, 30, 30)
                    mFontOutlineColor = Color.White
                    mBackColorTitle1 = Color.FromArgb(230, 230, 230)
                    mBackColorTitle2 = Color.FromArgb(200, 200, 200)
                    mBorderColor = Color.FromArgb(150, 140, 130)
                    mBackColor = Color.FromArgb(252, 252, 252)

                    Select Case PanelStyle
                        Case inBorderSyle.SingleBorder
                            mFont = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Point)
                            ' The single-border and borderless styles keep the panel's current
                            ' back colour. The other styles switch to the near-white Classic
                            ' background in mBackColor.
                            Me.BackColor = Me.BackColor
                        Case inBorderSyle.BorderNone, inBorderSyle.BorderNoneTitle
                            mFont = New Font("MS Reference Sans Serif", 11, FontStyle.Bold, GraphicsUnit.Point)
                            Me.BackColor = Me.BackColor
                        Case Else
                            mFont = New Font("MS Reference Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Point)
                            Me.BackColor = Me.mBackColor
                    End Select
            End Select

            ' Greying is applied to whatever palette is current; in Classic the next call while
            ' enabled restores the colours above, in Custom the held ones.
            If Not Me.Enabled Then
                ' The palette is held only on the first greying. Later calls while still disabled
                ' then grey the already greyed colours without overwriting what is held.
                If mEnabledColors Is Nothing Then
                    mEnabledColors = New Color() {mFontColor, mFontOutlineColor, mBackColorTitle1, mBackColorTitle2, mBorderColor}
                End If
                mFontColor = GetGreyValue(mFontColor)
                mFontOutlineColor = GetGreyValue(mFontOutlineColor)
                mBackColorTitle1 = GetGreyValue(mBackColorTitle1)
                mBackColorTitle2 = GetGreyValue(mBackColorTitle2)
                mBorderColor = GetGreyValue(mBorderColor)
            Else
                ' Once enabled, the held palette is dropped, so the next disable captures the
                ' colours current at that time.
                mEnabledColors = Nothing
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub GetIcons()
        Try
            ' Slot 1 acts as the loaded marker. Once it is filled, later calls return without
            ' reading the resources again.
            If pIcon(1) Is Nothing = False Then Return
            pIcon(0) = My.Resources.UserPanel.Icone_2012_1
            pIcon(1) = My.Resources.UserPanel.Icone_2012_2
            pIcon(2) = My.Resources.UserPanel.Icone_2012_3
            pIcon(3) = My.Resources.UserPanel.Icone_2012_1_Gray
            pIcon(4) = My.Resources.UserPanel.down_arrow
            pIcon(5) = My.Resources.UserPanel.up_arrow
            pIcon(6) = My.Resources.UserPanel.Title_arrow
            pIcon(7) = My.Resources.UserPanel.Icone_2014
            pIcon(8) = My.Resources.UserPanel.Icone_2014_2


        Catch ex As Exception

        End Try
    End Sub

    Private Function GetGreyValue(ByVal _Color As Color) As Color
        Try
            Dim iClr As Byte
            ' Averages the three channels with integer division, so the result is always between 0
            ' and 255. For example, the Classic border (150, 140, 130) becomes 420 \ 3 = 140. The
            ' result is fully opaque whatever the input alpha.
            iClr = CByte((CInt(_Color.R) + CInt(_Color.G) + CInt(_Color.B)) \ 3)
            Return Color.FromArgb(iClr, iClr, iClr)

        Catch ex As Exception

        End Try
    End Function

#End Region

End Class
