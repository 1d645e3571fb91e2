' Draws a Windows Forms panel with a 24-pixel title strip, title text, an icon and a frame, all
' chosen by the border style, colour style and enabled state. A click in the top 26 pixels can
' collapse the panel to 26 pixels high or restore its stored height. Most property setters only
' store a value and ask for a repaint, and the Paint handler does all the drawing, calling
' SetColor on the first real paint to fill the palette and font. Every collapse or expand goes
' through swfpAll_MouseDown, which sets the height, shows or hides tagged children through
' HideShowControls and, after a click, restacks sibling panels through AllControlLocalize when the
' parent's Tag is AUTO. While the panel is disabled, SetColor keeps a copy of the palette and
' draws it in grey until the panel is enabled again.
#Region "Options VB"
Option Explicit On
Option Strict Off

#End Region

#Region "Import"
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Reflection
Imports System.IO
Imports System.Drawing
#End Region

Partial Public Class UserPanel
    Inherits Panel

#Region "Declaration"
    ''' <summary>
    ''' Indexes pIcon. GetIcons loads one embedded image into each slot, and the Paint handler picks
    ''' a slot by style, expansion and enabled state.
    ''' </summary>
    Public Enum e_Icons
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

    'Etats du cadre
    Public Enum inBorderSyle
        ''' <summary>
        ''' BorderDefault and BorderNone collapse on a title click. AsTitle, SingleBorder and
        ''' BorderNoneTitle ignore the click, though the Expand setter still resizes them. Only
        ''' BorderDefault and AsTitle get the gradient title strip and the outer frame.
        ''' </summary>
        BorderNone
        BorderDefault
        AsTitle
        SingleBorder
        BorderNoneTitle
        ' Names the link forms of 017 use.
        Complet = SingleBorder
        OnlyTop1 = AsTitle
    End Enum

    'Etats de la couleur
    Public Enum inColorStyle
        ''' <summary>
        ''' Custom keeps the colours set through the properties. Classic makes SetColor apply a
        ''' fixed palette and font, and the Paint handler's Classic branches draw the round icons.
        ''' </summary>
        Custom = -1
        Classic
        ' Names the link forms of 017 use.
        BackColor = Classic
        Withe = Classic
    End Enum

    ''' <summary>
    ''' Backs both Text and Title, so setting either one changes the drawn title.
    ''' </summary>
    Private mText As String = "Entrer votre titre"
    Private mBorderWidht As Integer = 1
    ''' <summary>
    ''' Height restored on expand. A title click that collapses a panel taller than 30 pixels first
    ''' stores its current height here, so a panel resized by hand reopens at that size.
    ''' </summary>
    Private mExpandHight As Integer = 200
    Private mExpand As Boolean = True
    ''' <summary>
    ''' Under Classic, SetColor replaces this font each time it runs, so a TitleFont set earlier
    ''' lasts only until the next style change, Enabled change or first paint.
    ''' </summary>
    Private mFont As New Font("Microsoft Sans Serif", 11, FontStyle.Bold, GraphicsUnit.Point)
    Private mFontColor As Color
    Private mFontOutlineColor As Color
    Private mBackColorTitle1 As Color
    Private mBackColorTitle2 As Color
    ''' <summary>
    ''' Only read under Classic, where SetColor copies it into BackColor for the BorderDefault and
    ''' AsTitle styles.
    ''' </summary>
    Private mBackColor As Color
    Private mBorderColor As Color
    ''' <summary>
    ''' Vertical gap in pixels that AllControlLocalize leaves between stacked sibling panels.
    ''' </summary>
    Private mStep As Integer = 15

    Private mBorderStyle As inBorderSyle = inBorderSyle.BorderDefault
    Private mColorStyle As inColorStyle = inColorStyle.Classic
    Private mAlwaysRefresh As Boolean = False
    ' Palette held before greying, so it can be put back when the panel is enabled again.
    Private mEnabledColors As Color() = Nothing

    ''' <summary>
    ''' Ten slots for the nine e_Icons values. Each instance loads its own images.
    ''' </summary>
    Private pIcon(9) As Image 'Tous les cadres pour les differents etats
    ''' <summary>
    ''' Fill area for the whole control, one pixel larger than the control on every side.
    ''' UserPanel_Resize rebuilds it together with the title rectangle, which always stays 24 pixels
    ''' high.
    ''' </summary>
    Private oRectangle As New Rectangle(-1, -1, Width + 2, Height + 2)
    Private oRectangleTitle As New Rectangle(0, 0, Width - 1, 24)
    ''' <summary>
    ''' Holds the Graphics of the paint in progress and is only usable during that Paint event.
    ''' </summary>
    Private oGraphics As Graphics
    ''' <summary>
    ''' Used as a first-paint flag: it is 0 until the first real paint, which sets it to 1 and runs
    ''' SetColor once.
    ''' </summary>
    Private PreviousTimeStamp As Integer = 0
#End Region

#Region "Property"
    <Category("ralreTia"), Browsable(False), DisplayName("mcBackColorTitle"), Description("Arriere plan du titre")>
    Public Property BackColorTitle As Color

    <Category("ralreTia"), Browsable(False), DisplayName("mcShowHighlight"), Description("Surbrillance du pane lorsque la souris passe dessus")>
    Public Property ShowHighlight As Boolean

    'Choix de la couleur 
    <Category("ralreTia"), Browsable(True), DisplayName("mcColorStyle"), Description("Spécifier le style du panel")>
    Property ColorStyle As inColorStyle
        Get
            Return mColorStyle
        End Get
        Set(ByVal Value As inColorStyle)
            mColorStyle = Value
            ' SetColor must run before the repaint so that the next paint uses the new palette.
            Call SetColor()
            Call swfpAll_Paint(Me, Nothing)
        End Set
    End Property

    <Category("ralreTia"), Browsable(False), DisplayName("mcText"), Description("Spécifier le texte associé au panel")>
    Public Overrides Property Text As String
        Get
            Return mText
        End Get
        Set(ByVal Value As String)
            mText = Value
            Call swfpAll_Paint(Me, Nothing)
        End Set
    End Property

    'Texte associé au panel
    <Category("ralreTia"), Browsable(True), DisplayName("mcTitle"), Description("Spécifier le texte associé au panel")>
    Property Title As String
        Get
            Return mText
        End Get
        Set(ByVal Value As String)
            mText = Value
            Call swfpAll_Paint(Me, Nothing)
        End Set
    End Property

    'Expand ou collapse
    <Category("ralreTia"), Browsable(True), DisplayName("mcExpand"), Description("Panel étendu ou réduit")>
    Property Expand() As Boolean
        Get
            Return mExpand
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                mExpand = True
            Else
                mExpand = False
            End If

            ' Goes through swfpAll_MouseDown with no mouse arguments. That call only sets the
            ' height from mExpand and the children's visibility; it does not toggle, restack
            ' siblings or raise mcExpandChange.
            swfpAll_MouseDown(Me, Nothing)
        End Set
    End Property

    'Hauteur du panel étendu
    <Category("ralreTia"), Browsable(True), DisplayName("mcExpandHight"), Description("Hauteur du panel étendu")>
    Property ExpandHight As Integer
        Get
            Return mExpandHight
        End Get
        Set(ByVal Value As Integer)
            ' Only the stored value changes. The current height takes it on the next expand, and a
            ' title click that collapses a taller panel overwrites it with the height the panel
            ' had.
            mExpandHight = Value
            Call swfpAll_Paint(Me, Nothing)
        End Set
    End Property

    <Category("ralreTia"), Browsable(True), DisplayName("mcStepLine"), Description("Distance verticale entre deux panels")>
    Property StepLine As Integer
        Get
            Return mStep
        End Get
        Set(ByVal Value As Integer)
            mStep = Value
            Call swfpAll_Paint(Me, Nothing)
        End Set
    End Property
    <Category("ralreTia"), Browsable(True), DisplayName("mcTitleColor"), Description("Couleur du titre")>
    Property TitleColor As Color
        Get
            Return mFontColor
        End Get
        Set(ByVal Value As Color)
            ' Colour changes are dropped while the panel is disabled, which keeps the greyed
            ' palette and the copy SetColor holds for re-enabling consistent. Under Classic,
            ' SetColor also overwrites these values.
            If Enabled = True Then
                mFontColor = Value
                Call swfpAll_Paint(Me, Nothing)
            End If
        End Set
    End Property
    <Category("ralreTia"), Browsable(True), DisplayName("mcTitleColorUp"), Description("Arriere plan du titre couleur superieur (dégradé)")>
    Property BackColorTitle1 As Color
        Get
            Return mBackColorTitle1
        End Get
        Set(ByVal Value As Color)
            ' Top colour of the title gradient. Paint averages it with BackColorTitle2 to get the
            ' middle colour.
            If Enabled = True Then
                mBackColorTitle1 = Value
                Call swfpAll_Paint(Me, Nothing)
            End If
        End Set
    End Property
    <Category("ralreTia"), Browsable(True), DisplayName("mcTitleColorDown"), Description("Arriere plan du titre couleur inférieur (dégradé)")>
    Property BackColorTitle2 As Color
        Get
            Return mBackColorTitle2
        End Get
        Set(ByVal Value As Color)
            ' Bottom colour of the title gradient. It is also the starting colour of the vertical
            ' band drawn under the icon in the BorderNone, BorderNoneTitle and SingleBorder
            ' styles.
            If Enabled = True Then
                mBackColorTitle2 = Value
                Call swfpAll_Paint(Me, Nothing)
            End If
        End Set
    End Property
    <Category("ralreTia"), Browsable(True), DisplayName("mcBorderColor"), Description("Couleur des bordures")>
    Property BorderColor As Color
        Get
            Return mBorderColor
        End Get
        Set(ByVal Value As Color)
            ' Besides the frame, this colour paints the title text for BorderNone, SingleBorder
            ' and BorderNoneTitle.
            If Enabled = True Then
                mBorderColor = Value
                Call swfpAll_Paint(Me, Nothing)
            End If
        End Set
    End Property
    <Category("ralreTia"), Browsable(True), DisplayName("mcTitleFont"), Description("Police du titre")>
    Property TitleFont As Font
        Get
            Return mFont
        End Get
        Set(ByVal Value As Font)
            ' Under Classic, this is replaced at the next SetColor run.
            mFont = Value
            Call swfpAll_Paint(Me, Nothing)
        End Set
    End Property
    <Category("ralreTia"), Browsable(True), DisplayName("mcBorderWidht"), Description("Epaisseur des bordures")>
    Property BorderWidht As Integer
        Get
            Return mBorderWidht
        End Get
        Set(ByVal Value As Integer)
            ' Pen width of the outer frame drawn for BorderDefault and AsTitle. The frame
            ' rectangle is inset by about half this width so the stroke stays inside the control.
            mBorderWidht = Value
            swfpAll_Paint(Me, Nothing)
        End Set
    End Property

    <Category("ralreTia"), Browsable(True), DisplayName("mcPanelStyle"), Description("Style du panel" & vbLf & "BorderNone = Sans cadre (avec la bande dégradé à gauche, réduction possible)" & vbLf & "BorderDefault =    " & vbLf & "AsTitle =  " & vbLf & "SingleBorder = " & vbLf & "BorderNoneTitle = Sans cadre (avec la bande dégradé à gauche, pas de réduction possible)")>
    Property PanelStyle As inBorderSyle
        Get
            Return mBorderStyle
        End Get
        Set(ByVal Value As inBorderSyle)
            mBorderStyle = Value
            ' SetColor runs again because, under Classic, the font and BackColor depend on the
            ' panel style.
            Call SetColor()
            Call swfpAll_Paint(Me, Nothing)
        End Set
    End Property
    <Category("ralreTia"), Browsable(True), DisplayName("mcAlwaysRefresh"), Description("Reconstruit le panel même si il n'y a pas de formulaire parent (SelectMaterial, LocalHelp par exemple)")>
    Public Property AlwaysRefresh As Boolean
        Get
            Return mAlwaysRefresh
        End Get
        Set(ByVal Value As Boolean)
            ' Triggers no repaint. It only changes whether later paints are skipped when the panel
            ' has no visible form or parent.
            mAlwaysRefresh = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Raised only when a title click toggles the state, after the new height is set but before
    ''' children are shown or hidden and siblings are restacked. The Expand setter does not raise
    ''' it.
    ''' </summary>
    Event mcExpandChange(sender As Object, Expanded As Boolean)
    ''' <summary>
    ''' Raised at the end of every resize pass, from a click on the shown panel or from the
    ''' Expand setter.
    ''' </summary>
    Event mcAfterExpandChange(sender As Object, Expanded As Boolean)

#Region "New"
    ''' <summary>
    ''' Icons are loaded before any paint can need them. These styles make the control paint all of
    ''' itself in its Paint handler, skip the separate background erase, and draw into an off-screen
    ''' buffer.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Call GetIcons()
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                  ControlStyles.UserPaint Or _
                  ControlStyles.DoubleBuffer, True)
        Me.UpdateStyles()
    End Sub
#End Region

#Region "Redimension du panel"
    Private Sub UserPanel_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Skips a zero-sized control. The fill rectangle overhangs each edge by one pixel, and the
        ' title keeps a fixed 24-pixel height whatever the control's height.
        If (Me.Width + Me.Height) > 0 Then
            oRectangle = New Rectangle(-1, -1, Me.Width + 2, Me.Height + 2)
            oRectangleTitle = New Rectangle(0, 0, Me.Width - 1, 24)
            Me.UpdateStyles()
        End If
    End Sub
#End Region

#Region "Activation du panel"
    Private Sub UserPanel_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
        Try
            ' SetColor greys or restores the palette before the repaint is requested. Any
            ' exception here is ignored.
            SetColor()
            swfpAll_Paint(Me, Nothing)
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "MouseDown"
    ''' <summary>
    ''' Serves both mouse clicks and the Expand setter, which passes e as Nothing. With a mouse
    ''' event, a click in the top 26 pixels of a BorderDefault or BorderNone panel toggles between
    ''' 26 pixels and mExpandHight. Without one, the height is set from mExpand. Both paths then
    ''' update tagged children and repaint.
    ''' </summary>
    Private Sub swfpAll_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        Try
            ' A click on a hidden panel exits here before the event at the end is raised.
            ' Setting Expand while hidden still applies the height and the children's state.
            If Me.Visible = False AndAlso e IsNot Nothing Then Exit Sub
            If e IsNot Nothing Then
                ' Only BorderDefault and BorderNone reach the toggle. Clicks on the other styles
                ' still fall through to the restack and the child update.
                If mBorderStyle <> inBorderSyle.AsTitle AndAlso mBorderStyle <> inBorderSyle.BorderNoneTitle AndAlso mBorderStyle <> inBorderSyle.SingleBorder Then
                    Dim item = e.Location
                    If item.Y < 26 Then
                        ' Example: a panel dragged to 240 pixels stores 240 and collapses to 26.
                        ' Since 26 is not above 30, the next click keeps the stored 240 and
                        ' reopens the panel at that height.
                        If Me.Height > 30 Then mExpandHight = Me.Height
                        If Expand = True Then
                            ' Sets the field rather than Expand, whose setter would re-enter
                            ' this method; mcAfterExpandChange is raised at the end here.
                            mExpand = False
                            Me.Height = 26
                        Else
                            mExpand = True
                            Me.Height = mExpandHight
                        End If
                        RaiseEvent mcExpandChange(Me, Expand)
                    End If
                End If
                ' Runs for every click that gets this far, even one outside the title, so siblings
                ' are restacked after each height change.
                Call AllControlLocalize()
            Else
                ' Expand setter path: it applies the state already stored in mExpand without
                ' toggling or restacking.
                If Expand = True Then
                    Me.Height = mExpandHight
                Else
                    Me.Height = 26
                End If
            End If
            ' After a collapse the height is 26, below HideShowControls' 28-pixel limit, so tagged
            ' children are hidden; on expand they are shown.
            Call HideShowControls(Me, Expand)
            Refresh()
        Catch ex As Exception
        End Try
        ' Sits outside the Try, so the event is raised even when a step above threw.
        RaiseEvent mcAfterExpandChange(Me, Expand)
    End Sub
#End Region

#Region "Paint"
    ''' <summary>
    ''' Drawing order matters. The background fill covers the whole control first, then the title
    ''' strip, then the text, and last the style's frame, icon and side band on top.
    ''' </summary>
    Private Sub swfpAll_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Try
            Dim iShadowValue As Integer = 4
            ' Property setters call this with no arguments, so it requests a repaint and
            ' returns here. Their changes appear at the next real Paint event.
            If e Is Nothing Then
                Me.Invalidate()
                Exit Sub
            End If
            If Me.Width = 0 Or Me.Height = 0 Then Exit Sub
            ' Unless AlwaysRefresh is set, nothing is drawn while the panel has no form, or while
            ' its form or parent is hidden.
            If mAlwaysRefresh = False Then
                Dim frm As Form = Me.FindForm
                If frm Is Nothing Then Exit Sub
                If frm.Visible = False Then Exit Sub
                If Me.Parent IsNot Nothing Then
                    If Me.Parent.Visible = False Then Exit Sub
                End If
            End If

            oGraphics = e.Graphics
            oGraphics.SmoothingMode = SmoothingMode.AntiAlias
            ' The flag is set even when SetColor leaves early because FindForm is Nothing. That
            ' can happen only when AlwaysRefresh lets a panel without a form paint, and the
            ' colours then stay as they are until a style or Enabled change.
            If PreviousTimeStamp = 0 Then
                PreviousTimeStamp = 1
                Call SetColor()
            End If
            Using oBackBrush As New SolidBrush(BackColor)
                oGraphics.FillRectangle(oBackBrush, oRectangle)
            End Using
            Dim iWidth As Integer = BorderWidht
            Dim oRect As Rectangle = New Rectangle(oRectangleTitle.X + iWidth, oRectangleTitle.Y + iWidth, oRectangleTitle.Width - iWidth * 2, oRectangleTitle.Height - iWidth * 2)
            ' oRect2 and oRect3 split the 24-pixel title into two 12-pixel halves, one for each
            ' gradient.
            Dim oRect2 As Rectangle = New Rectangle(oRectangleTitle.X, oRectangleTitle.Y, oRectangleTitle.Width, CInt(oRectangleTitle.Height / 2))
            Dim oRect3 As Rectangle = New Rectangle(oRectangleTitle.X, CInt(oRectangleTitle.Y + oRectangleTitle.Height / 2), oRectangleTitle.Width, CInt(oRectangleTitle.Height / 2))
            ' Per-channel average of the two title colours, opaque. With the Classic 230 and 200,
            ' each channel is 115 + 100 = 215, so the strip fades from 230 to 215 in the top half
            ' and from 215 to 200 in the bottom half.
            Dim oColorMiddle As Color = Color.FromArgb(CByte(mBackColorTitle1.R / 2 + mBackColorTitle2.R / 2), CByte(mBackColorTitle1.G / 2 + mBackColorTitle2.G / 2), CByte(mBackColorTitle1.B / 2 + mBackColorTitle2.B / 2))
            Dim brush As Brush
            Dim brush2 As Brush
            Dim brush3 As Brush
            Select Case Me.PanelStyle
                ' Only BorderDefault and AsTitle get the gradient strip, an outline in the border
                ' colour and a second line one pixel inside it in BackColor. The other styles get
                ' a flat BackColor title.
                Case inBorderSyle.BorderDefault, inBorderSyle.AsTitle
                    brush = New LinearGradientBrush(oRect2, mBackColorTitle1, oColorMiddle, LinearGradientMode.Vertical)
                    brush2 = New LinearGradientBrush(oRect3, oColorMiddle, mBackColorTitle2, LinearGradientMode.Vertical)
                    Using oBorderPen As New Pen(mBorderColor), oInnerPen As New Pen(BackColor)
                        ' Each half is filled with its own gradient, clipped to that half.
                        oGraphics.SetClip(oRect2)
                        oGraphics.FillRoundedRectangle(brush, oRectangleTitle, iShadowValue)
                        oGraphics.SetClip(oRect3)
                        oGraphics.FillRoundedRectangle(brush2, oRectangleTitle, iShadowValue)
                        oGraphics.ResetClip()
                        oGraphics.DrawRoundedRectangle(oBorderPen, oRectangleTitle, iShadowValue)
                        oGraphics.DrawRoundedRectangle(oInnerPen, Rectangle.Inflate(oRectangleTitle, -1, -1), iShadowValue)
                    End Using
                    brush.Dispose()
                    brush2.Dispose()
                Case inBorderSyle.BorderNone, inBorderSyle.BorderNoneTitle, inBorderSyle.SingleBorder
                    brush3 = New SolidBrush(BackColor)
                    oGraphics.FillRectangle(brush3, oRectangleTitle)
                    brush3.Dispose()
            End Select
            Dim Titlesize As SizeF
            ' The text is vertically centred on y = 13, the middle of the 26-pixel clickable
            ' title. For example, a string 18 pixels tall is drawn at y = 4.
            Titlesize = oGraphics.MeasureString(mText, mFont)
            Using oBorderBrush As New SolidBrush(mBorderColor), oOutlineBrush As New SolidBrush(mFontOutlineColor), oFontBrush As New SolidBrush(mFontColor),
                  oBackPen As New Pen(BackColor, 2), oMiddlePen As New Pen(oColorMiddle, 1), oBorderWidthPen As New Pen(mBorderColor, mBorderWidht), oIconPen As New Pen(Color.FromArgb(33, 85, 130), 1)
                Select Case PanelStyle
                    Case inBorderSyle.BorderNone, inBorderSyle.SingleBorder, inBorderSyle.BorderNoneTitle
                        oGraphics.DrawString(mText, mFont, oBorderBrush, 25, 13 - Titlesize.Height / 2)
                    Case Else 'BorderDefault, AsTitle
                        ' Outside Custom, the text is first drawn four times in the outline
                        ' colour, shifted one pixel left, right, down and up from the final
                        ' position, which leaves a one-pixel halo around the last draw.
                        If Not ColorStyle = inColorStyle.Custom Then
                            oGraphics.DrawString(mText, mFont, oOutlineBrush, 30, 13 - Titlesize.Height / 2)
                            oGraphics.DrawString(mText, mFont, oOutlineBrush, 32, 13 - Titlesize.Height / 2)
                            oGraphics.DrawString(mText, mFont, oOutlineBrush, 31, 14 - Titlesize.Height / 2)
                            oGraphics.DrawString(mText, mFont, oOutlineBrush, 31, 12 - Titlesize.Height / 2)
                        End If
                        oGraphics.DrawString(mText, mFont, oFontBrush, 31, 13 - Titlesize.Height / 2)
                End Select

                ' Chooses the frame, icon and side band by style. The colour branches test for
                ' Classic, so each Case Else there gives the Custom look.
                Select Case mBorderStyle
                    Case inBorderSyle.BorderDefault
                        ' Frame rectangle example: a border width of 1 gives CInt(0) = 0, so the
                        ' rectangle is (0, 0, Width - 1, Height - 1). A width of 3 gives CInt(1.0)
                        ' = 1, so it is (1, 1, Width - 3, Height - 3), which keeps the centred pen
                        ' stroke inside the control.
                        oGraphics.DrawRoundedRectangle(oBorderWidthPen, New Rectangle(CInt(mBorderWidht / 2 - 0.5), CInt(mBorderWidht / 2 - 0.5), CInt(Me.Width - mBorderWidht), CInt(Me.Height - mBorderWidht)), iShadowValue)
                        ' Expanded and collapsed states use different icons, and a disabled
                        ' Classic panel shows the grey icon in both. The two ellipses draw a ring
                        ' around the icon in BackColor and in the middle title colour.
                        If Expand = True Then
                            Select Case ColorStyle
                                Case inColorStyle.Classic
                                    If Me.Enabled = True Then
                                        oGraphics.DrawImage(pIcon(e_Icons.Expanded), 5, 2, 20, 20)
                                    Else
                                        oGraphics.DrawImage(pIcon(e_Icons.SimpleDisable), 5, 2, 20, 20)
                                    End If
                                    oGraphics.DrawEllipse(oBackPen, 5, 2, 19, 19)
                                    oGraphics.DrawEllipse(oMiddlePen, 4, 1, 21, 21)
                                Case Else
                                    oGraphics.DrawImage(pIcon(e_Icons.ArrowUp), 10, 8)
                            End Select
                        Else
                            Select Case mColorStyle
                                Case inColorStyle.Classic
                                    If Me.Enabled = True Then
                                        oGraphics.DrawImage(pIcon(e_Icons.Collapsed), 5, 3, 20, 20)
                                    Else
                                        oGraphics.DrawImage(pIcon(e_Icons.SimpleDisable), 5, 3, 20, 20)
                                    End If
                                    oGraphics.DrawEllipse(oBackPen, 5, 2, 19, 19)
                                    oGraphics.DrawEllipse(oMiddlePen, 4, 1, 21, 21)
                                Case Else
                                    oGraphics.DrawImage(pIcon(e_Icons.ArrowDown), 10, 8)
                            End Select
                        End If

                    Case inBorderSyle.BorderNoneTitle
                        ' A 14-pixel-wide band starting under the icon fades downward over the
                        ' rest of the height. It runs from the bottom title colour, or Gainsboro
                        ' when disabled, into BackColor.
                        Dim oRect4 As Rectangle = New Rectangle(6, 15, 14, Me.Height - 15)
                        Dim brush4 As Brush
                        If Me.Enabled = True Then
                            brush4 = New LinearGradientBrush(oRect4, mBackColorTitle2, BackColor, LinearGradientMode.Vertical)
                            oGraphics.FillRectangle(brush4, oRect4)
                            oGraphics.DrawImage(pIcon(e_Icons.Simple), 3, 3, 20, 20)
                        Else
                            brush4 = New LinearGradientBrush(oRect4, Color.Gainsboro, BackColor, LinearGradientMode.Vertical)
                            oGraphics.FillRectangle(brush4, oRect4)
                            oGraphics.DrawImage(pIcon(e_Icons.SimpleDisable), 3, 3, 20, 20)
                        End If
                        brush4.Dispose()
                        oGraphics.DrawEllipse(oBackPen, 3, 3, 19, 19)

                    Case inBorderSyle.BorderNone
                        ' The side band appears only when expanded; a collapsed panel draws only
                        ' the icon. Custom shows a beige disc with the arrow image in both states.
                        If Expand = True Then
                            Select Case ColorStyle
                                Case inColorStyle.Classic
                                    Dim oRect4 As Rectangle = New Rectangle(6, 15, 14, Me.Height - 15)
                                    Dim brush4 As Brush = New LinearGradientBrush(oRect4, mBackColorTitle2, BackColor, LinearGradientMode.Vertical)
                                    oGraphics.FillRectangle(brush4, oRect4)
                                    brush4.Dispose()
                                    If Me.Enabled = True Then
                                        oGraphics.DrawImage(pIcon(e_Icons.Expanded), 3, 3, 20, 20)
                                    Else
                                        oGraphics.DrawImage(pIcon(e_Icons.SimpleDisable), 3, 3, 20, 20)
                                    End If
                                    oGraphics.DrawEllipse(oBackPen, 3, 3, 19, 19)
                                Case Else
                                    oGraphics.FillEllipse(Brushes.Beige, 5, 5, 16, 16)
                                    oGraphics.DrawEllipse(oIconPen, 5, 5, 16, 16)
                                    oGraphics.DrawImage(pIcon(e_Icons.Arrow), 9, 9)
                            End Select

                        Else
                            Select Case mColorStyle
                                Case inColorStyle.Classic
                                    If Me.Enabled = True Then
                                        oGraphics.DrawImage(pIcon(e_Icons.Collapsed), 3, 3, 20, 20)
                                        oGraphics.DrawEllipse(oBackPen, 3, 3, 19, 19)
                                    Else
                                        oGraphics.DrawImage(pIcon(e_Icons.SimpleDisable), 3, 3, 20, 20)
                                    End If
                                Case Else
                                    oGraphics.FillEllipse(Brushes.Beige, 5, 5, 16, 16)
                                    oGraphics.DrawEllipse(oIconPen, 5, 5, 16, 16)
                                    oGraphics.DrawImage(pIcon(e_Icons.Arrow), 9, 9)

                            End Select
                        End If
                    Case inBorderSyle.AsTitle
                        oGraphics.DrawRoundedRectangle(oBorderWidthPen, New Rectangle(CInt(mBorderWidht / 2 - 0.5), CInt(mBorderWidht / 2 - 0.5), CInt(Me.Width - mBorderWidht), CInt(Me.Height - mBorderWidht)), iShadowValue)
                        ' AsTitle draws the same icon whether expanded or collapsed, matching that
                        ' a click does not toggle it.
                        If Expand = True Then
                            Select Case ColorStyle
                                Case inColorStyle.Classic
                                    If Me.Enabled = True Then
                                        oGraphics.DrawImage(pIcon(e_Icons.Simple), 5, 2, 20, 20)
                                    Else
                                        oGraphics.DrawImage(pIcon(e_Icons.SimpleDisable), 5, 2, 20, 20)
                                    End If
                                    oGraphics.DrawEllipse(oBackPen, 5, 2, 19, 19)
                                    oGraphics.DrawEllipse(oMiddlePen, 4, 1, 21, 21)
                                Case Else
                                    oGraphics.DrawImage(pIcon(e_Icons.Arrow), 10, 8)
                            End Select
                        Else
                            Select Case ColorStyle
                                Case inColorStyle.Classic
                                    If Me.Enabled = True Then
                                        oGraphics.DrawImage(pIcon(e_Icons.Simple), 5, 2, 20, 20)
                                    Else
                                        oGraphics.DrawImage(pIcon(e_Icons.SimpleDisable), 5, 2, 20, 20)
                                    End If
                                    oGraphics.DrawEllipse(oBackPen, 5, 2, 19, 19)
                                    oGraphics.DrawEllipse(oMiddlePen, 4, 1, 21, 21)
                                Case Else
                                    oGraphics.DrawImage(pIcon(e_Icons.Arrow), 10, 8)
                            End Select
                        End If

                    Case inBorderSyle.SingleBorder
                        ' A narrower band, 10 pixels wide, than the other styles. The enabled
                        ' state picks both the band colour and the icon.
                        Dim oRect4 As Rectangle = New Rectangle(8, 15, 10, Me.Height - 15)
                        Dim brush4 As Brush
                        If Me.Enabled = True Then
                            brush4 = New LinearGradientBrush(oRect4, mBackColorTitle2, BackColor, LinearGradientMode.Vertical)
                        Else
                            brush4 = New LinearGradientBrush(oRect4, Color.Gainsboro, BackColor, LinearGradientMode.Vertical)
                        End If
                        oGraphics.FillRectangle(brush4, oRect4)
                        brush4.Dispose()
                        If Me.Enabled = True Then
                            oGraphics.DrawImage(pIcon(e_Icons.Bobble), 3, 3, 20, 20)
                        Else
                            oGraphics.DrawImage(pIcon(e_Icons.BobbleDisable), 3, 3, 20, 20)
                        End If
                        oGraphics.DrawEllipse(oBackPen, 4, 4, 17, 17)
                End Select
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stacks sibling panels when the parent's Tag is AUTO in any letter case. Siblings are sorted
    ''' by Top: the topmost stays put, and each next one goes mStep below the previous bottom, using
    ''' this panel's mStep for all. Example: panels at Top 10 (height 26) and Top 50 with mStep 15
    ''' end at 10 and 51.
    ''' </summary>
    Public Sub AllControlLocalize()
        Try
            Dim oParent As Control, iPos As Integer, User As Control
            Dim oListPanel As List(Of Control)
            oParent = Me.Parent
            If oParent Is Nothing Then Exit Sub
            If oParent.Tag Is Nothing OrElse oParent.Tag.ToString.ToUpper <> "AUTO" Then Exit Sub
            iPos = 0

            oListPanel = New List(Of Control)
            For Each User In oParent.Controls
                ' Matching on the exact type name skips every other control type, including
                ' classes derived from UserPanel under another name. The Contains check keeps a
                ' control from being listed twice.
                If User.GetType.Name = "UserPanel" AndAlso oListPanel.Contains(User) = False Then oListPanel.Add(User)
            Next

            oListPanel = (From itm In oListPanel Order By itm.Top).ToList
            For Each User In oListPanel
                ' iPos is 0 only before the first panel, so the topmost panel keeps its Top. After
                ' that, iPos holds the bottom edge of the previous panel.
                If iPos <> 0 Then User.Top = iPos + mStep
                iPos = User.Top + User.Height
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sets Visible on the direct children of _Owner to _Expand, skipping children whose Tag is
    ''' Nothing or exactly Hide. A collapse request is ignored while the panel is taller than 28
    ''' pixels, so children are hidden only once the height is down to 26.
    ''' </summary>
    Public Sub HideShowControls(ByVal _Owner As Control, ByVal _Expand As Boolean)
        Try
            If _Expand = False AndAlso Me.Height > 28 Then Exit Sub
            For Each ctlControl As Control In _Owner.Controls
                If ctlControl.Tag IsNot Nothing AndAlso ctlControl.Tag.ToString <> "Hide" Then ctlControl.Visible = _Expand
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills the palette the Paint handler uses and does nothing while the panel has no form.
    ''' Custom restores the colours held before greying. Classic applies a fixed palette, a font
    ''' chosen by PanelStyle and, for BorderDefault and AsTitle, its own BackColor. Then a disabled
    ''' panel keeps a copy and greys its colours, while an enabled one drops the copy.
    ''' </summary>
    Public Sub SetColor()
        Try
            If Me.FindForm Is Nothing Then Exit Sub
            Select Case ColorStyle
                Case inColorStyle.Custom
                    ' Restores only when a copy exists, so a run on an enabled Custom panel that
                    ' was never greyed keeps the property values as set.
                    If Me.Enabled = True AndAlso mEnabledColors IsNot Nothing Then
                        mFontColor = mEnabledColors(0)
                        mFontOutlineColor = mEnabledColors(1)
                        mBackColorTitle1 = mEnabledColors(2)
                        mBackColorTitle2 = mEnabledColors(3)
                        mBorderColor = mEnabledColors(4)
                    End If
                ' Classic overwrites any colours set through the colour properties each time
                ' this runs: on EnabledChanged, on a ColorStyle or PanelStyle change, and on
                ' the first paint. Only Custom keeps them, restoring the ones held before
                ' greying.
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
                            BackColor = BackColor
                        Case inBorderSyle.BorderNone, inBorderSyle.BorderNoneTitle
                            mFont = New Font("MS Reference Sans Serif", 11, FontStyle.Bold, GraphicsUnit.Point)
                            BackColor = BackColor
                        Case Else
                            mFont = New Font("MS Reference Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Point)
                            BackColor = mBackColor
                    End Select

            End Select
            If Me.Enabled = False Then
                ' The copy is taken only once, so a later SetColor call while the panel is still
                ' disabled, such as after a style change, does not save colours that are already
                ' grey.
                If mEnabledColors Is Nothing Then
                    mEnabledColors = New Color() {mFontColor, mFontOutlineColor, mBackColorTitle1, mBackColorTitle2, mBorderColor}
                End If
                ' Only the five title and border colours are greyed, and BackColor keeps its
                ' value. Example: the Classic border colour (150, 140, 130) becomes (140, 140,
                ' 140).
                mFontColor = GetGreyValue(mFontColor)
                mFontOutlineColor = GetGreyValue(mFontOutlineColor)
                mBackColorTitle1 = GetGreyValue(mBackColorTitle1)
                mBackColorTitle2 = GetGreyValue(mBackColorTitle2)
                mBorderColor = GetGreyValue(mBorderColor)
            Else
                mEnabledColors = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the images from resources embedded in the executing assembly, named by the runtime
    ''' type's namespace plus the file name. The check on the Collapsed slot skips the load once
    ''' that slot is set. If a resource cannot be read, the Catch ends the load and the slots after
    ''' it stay Nothing.
    ''' </summary>
    Private Sub GetIcons()
        Try

            If pIcon(e_Icons.Collapsed) IsNot Nothing Then Exit Sub
            Dim oStreamIcons As Stream = Nothing
            'Grand bleu
            oStreamIcons = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Me.GetType.Namespace & ".Icone 2012-1.png")
            pIcon(e_Icons.Simple) = New Bitmap(oStreamIcons)
            'Petit bleu
            oStreamIcons = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Me.GetType.Namespace & ".Icone 2012-2.png")
            pIcon(e_Icons.Collapsed) = New Bitmap(oStreamIcons)
            'Grand jaune
            oStreamIcons = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Me.GetType.Namespace & ".Icone 2012-3.png")
            pIcon(e_Icons.Expanded) = New Bitmap(oStreamIcons)
            'Petit Gris
            oStreamIcons = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Me.GetType.Namespace & ".Icone 2012-1-Gray.png")
            pIcon(e_Icons.SimpleDisable) = New Bitmap(oStreamIcons)
            'Fleche vers le bas
            oStreamIcons = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Me.GetType.Namespace & ".down_arrow.gif")
            pIcon(e_Icons.ArrowUp) = New Bitmap(oStreamIcons)
            'Fleche vers le haut
            oStreamIcons = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Me.GetType.Namespace & ".up_arrow.gif")
            pIcon(e_Icons.ArrowDown) = New Bitmap(oStreamIcons)
            'Fleche vers la droit
            oStreamIcons = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Me.GetType.Namespace & ".Title_arrow.gif")
            pIcon(e_Icons.Arrow) = New Bitmap(oStreamIcons)
            'Goutte active
            oStreamIcons = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Me.GetType.Namespace & ".Icone 2014.png")
            pIcon(e_Icons.Bobble) = New Bitmap(oStreamIcons)
            'Goutte desactive
            oStreamIcons = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Me.GetType.Namespace & ".Icone 2014-2.png")
            pIcon(e_Icons.BobbleDisable) = New Bitmap(oStreamIcons)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Averages R, G and B with integer division and returns that value as an opaque grey, so the
    ''' source alpha is not kept. The sum is at most 765, so the result fits a byte. For example,
    ''' (230, 230, 200) sums to 660 and gives 220.
    ''' </summary>
    Private Function GetGreyValue(_Color As Color) As Color
        Try
            Dim iValue = CByte((CInt(_Color.R) + _Color.G + _Color.B) \ 3)
            Return Color.FromArgb(iValue, iValue, iValue)
        Catch ex As Exception
        End Try
    End Function
#End Region

End Class
