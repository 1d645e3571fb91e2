' A WinForms dialog edits footer page-numbering settings: number position, an optional second
' number and an optional date with its format. It shows a live sample of the footer in a print
' preview control. The view-interface properties read and write the radio buttons, check boxes and
' text box directly. A presenter is created on load with the form as its view, and the Apply and
' Cancel buttons only raise events. Every control change calls Preview, which does nothing until
' the Shown event has set bShown, so the first drawing happens only after the form is visible.
Imports System.Drawing.Printing

Imports DocBundle.Core
Imports DocBundle.View
Imports EPDM.Interop.epdm

Namespace Forms.Settings
Public Class FooterSettingForm
    Implements IFooterSettingsView


    ''' <summary>
    ''' Captions are translated first and then the presenter is created. Any property values set
    ''' during that step fire the change handlers, but their Preview calls return at once because
    ''' bShown is still False. The three handlers are then run by hand so that the enabled and
    ''' checked rules below apply to whatever values were loaded.
    ''' </summary>
    Private Sub FooterSettingForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        _Shared.Standard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
        LoadPresenter()
        DateCheckBox_CheckedChanged(Me, EventArgs.Empty)
        DialingCenterRadioButton_CheckedChanged(Me, EventArgs.Empty)
        DoubleDialingCheckBox_CheckedChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Each call builds a new PrintDocument whose PrintPage handler draws the footer from the
    ''' current property values with the fixed texts "2/12" and "3/4". That document then replaces
    ''' the one in the preview control.
    ''' </summary>
    Private Sub Preview()

        If bShown Then

            Dim printDocument1 As New PrintDocument()
            AddHandler printDocument1.PrintPage,
                Sub(sender As Object, e As PrintPageEventArgs)

                    Dim rightFooterTxt = "2/12"
                    Dim date1 As String = ""
                    If EnableDate Then
                        Try
                            ' If ToString rejects the format with a FormatException, the raw
                            ' format text is drawn in place of the date.
                            date1 = Now.ToString(FormatDate)
                        Catch ex As FormatException
                            date1 = FormatDate
                        End Try
                    End If
                    Dim number = "3/4"

                    Dim rightText As String
                    Dim centerText As String

                    ' With Right, rightText is "3/4" and centerText is the date, three spaces,
                    ' then "2/12". With Left or Center the roles swap: rightText is "2/12", three
                    ' spaces, then the date, and centerText is "3/4".
                    rightText = If(Dialing = Core.Dialing.Right, number, rightFooterTxt + GetNSpace(3) + date1)

                    centerText = If(Dialing = Core.Dialing.Right, date1 + GetNSpace(3) + rightFooterTxt, number)

                    Dim customFont As New Font("Arial Unicode MS", 20, FontStyle.Regular)
                    Dim customFont2 As New Font("Arial Unicode MS", 18, FontStyle.Regular)
                    ' This measurement is only used by the Center case below.
                    Dim rightSm = e.Graphics.MeasureString(rightFooterTxt, customFont)

                    Dim rightX As Double
                    Dim y As Integer = 100
                    Dim rightMargin As Integer = 20
                    Dim rightXTxt As Integer = 20

                    ' Center draws only "2/12", centred. Right draws centerText against the right
                    ' edge and, with double numbering, rightText at x=20 in the smaller font. Left
                    ' draws rightText at x=20 and, with double numbering, centerText against the
                    ' right edge.
                    Select Case Dialing

                        Case Core.Dialing.Center
                            rightX = GetCenterX(printDocument1, rightSm)
                            e.Graphics.DrawString(rightFooterTxt, customFont, Brushes.Black, rightX, y)

                        Case Core.Dialing.Right
                            rightX = GetRightX(e, printDocument1, centerText, customFont, rightMargin)
                            e.Graphics.DrawString(centerText, customFont, Brushes.Black, rightX, y)
                            If EnableDoubleDialing Then
                                e.Graphics.DrawString(rightText, customFont2, Brushes.Black, rightXTxt, y)
                            End If

                        Case Core.Dialing.Left
                            e.Graphics.DrawString(rightText, customFont, Brushes.Black, rightXTxt, y)
                            If EnableDoubleDialing Then
                                rightX = GetRightX(e, printDocument1, centerText, customFont, rightMargin)
                                e.Graphics.DrawString(centerText, customFont, Brushes.Black, rightX, y)
                            End If

                    End Select

                    'cartouche pdt
                    Dim blackPen As New Pen(Color.Black)
                    ' A full-width rule at y=150, followed by a 40-wide gray band at y=170 that
                    ' starts 20 before the left edge and ends 20 past the right one, so the band
                    ' fully spans the page.
                    e.Graphics.DrawLine(blackPen, New Point(0, 150), New Point(printDocument1.DefaultPageSettings.PaperSize.Width, 150))

                    Dim penGray As New Pen(Color.LightGray, 40)
                    e.Graphics.DrawLine(penGray, New Point(-20, 170), New Point(printDocument1.DefaultPageSettings.PaperSize.Width + 20, 170))

                    ' The fonts and pens are created and released on every page render.
                    customFont.Dispose()
                    customFont2.Dispose()
                    blackPen.Dispose()
                    penGray.Dispose()

                End Sub
            ' The previous document is disposed only after the control points at the new one, so
            ' the control never holds a disposed document.
            Dim previousDocument = FooterPrintPreviewControl.Document
            FooterPrintPreviewControl.Document = printDocument1
            If previousDocument IsNot Nothing Then
                previousDocument.Dispose()
            End If

        End If


    End Sub

    ''' <summary>
    ''' Returns count spaces; a count of zero or less gives an empty string.
    ''' </summary>
    Private Shared Function GetNSpace(count As Integer) As String
        Dim myStr As String = ""
        For i As Integer = 0 To count - 1
            myStr += " "
        Next
        Return myStr
    End Function

    ''' <summary>
    ''' The text is placed so that it ends rightMargin units before the paper edge. Example: width
    ''' 850, text 100 and margin 20 give 730.
    ''' </summary>
    Private Shared Function GetRightX(ppea As PrintPageEventArgs, printDocument As PrintDocument, rightFooterTxt As String, myFont As Font, rightMargin As Integer) As Double
        Dim mySize = ppea.Graphics.MeasureString(rightFooterTxt, myFont)
        Return printDocument.DefaultPageSettings.PaperSize.Width - mySize.Width - rightMargin
    End Function

    Private Shared Function GetCenterX(printDocument As PrintDocument, mySize As SizeF) As Double
        ' Example: paper width 850 and text width 60 gives 425 - 30 = 395.
        Return printDocument.DefaultPageSettings.PaperSize.Width / 2 - mySize.Width / 2
    End Function

    ''' <summary>
    ''' Stays False until Shown and gates every Preview call.
    ''' </summary>
    Private bShown As Boolean

    Public Property Id As Integer Implements IFooterSettingsView.Id

    ''' <summary>
    ''' The getter falls back to Center when neither Left nor Right is checked. The setter maps any
    ''' value other than Left or Right to Center.
    ''' </summary>
    Public Property Dialing As Dialing Implements IFooterSettingsView.Dialing
        Get
            If DialingLeftRadioButton.Checked Then
                Return Core.Dialing.Left
            ElseIf DialingRightRadioButton.Checked Then
                Return Core.Dialing.Right
            End If
            Return Core.Dialing.Center
        End Get
        Set(value As Dialing)
            Select Case value
                Case Core.Dialing.Left
                    DialingLeftRadioButton.Checked = True
                Case Core.Dialing.Right
                    DialingRightRadioButton.Checked = True
                Case Else
                    DialingCenterRadioButton.Checked = True
            End Select
        End Set
    End Property

    Public Property EnableDoubleDialing As Boolean Implements IFooterSettingsView.EnableDoubleDialing
        Get
            Return DoubleDialingCheckBox.Checked
        End Get
        Set(value As Boolean)
            DoubleDialingCheckBox.Checked = value
        End Set
    End Property

    Public Property EnableDate As Boolean Implements IFooterSettingsView.EnableDate
        Get
            Return DateCheckBox.Checked
        End Get
        Set(value As Boolean)
            DateCheckBox.Checked = value
        End Set
    End Property

    Public Property FormatDate As String Implements IFooterSettingsView.FormatDate
        Get
            Return FormatDateTextBox.Text
        End Get
        Set(value As String)
            FormatDateTextBox.Text = value
        End Set
    End Property

    Public Event Apply As EventHandler Implements IFooterSettingsView.Apply
    Public Event Cancel As EventHandler Implements IFooterSettingsView.Cancel

    Public Sub CloseView() Implements IFooterSettingsView.CloseView
        Me.Close()
    End Sub

    Public Property ParentView As ISettingsView Implements IFooterSettingsView.ParentView
    Public Property EdmVault As EdmVault5 Implements IView.EdmVault
    Public Property EdmFolderId As Integer Implements IView.EdmFolderId
    Public Property EdmFileId As Integer Implements IView.EdmFileId
    Public Property IsTaskMode As Boolean Implements IView.IsTaskMode

    Private Sub LoadPresenter()
        ' The presenter lives only in this local; the form keeps no reference to it.
        Dim footerPresenter As New DocBundle.Presenter.FooterSettingsPresenter(Me, False)
    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        RaiseEvent Cancel(Me, EventArgs.Empty)
    End Sub

    Private Sub ApplyButton_Click(sender As Object, e As EventArgs) Handles ApplyButton.Click
        RaiseEvent Apply(Me, EventArgs.Empty)
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged

        FormatDateTextBox.Enabled = DateCheckBox.Checked

        Preview()

    End Sub

    Private Sub DialingCenterRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles DialingCenterRadioButton.CheckedChanged

        ' Center turns off and disables both double numbering and the date. Unchecking those boxes
        ' fires their own handlers, so Preview can run several times here.
        If DialingCenterRadioButton.Checked Then
            DoubleDialingCheckBox.Checked = False
            DateCheckBox.Checked = False
        End If

        DoubleDialingCheckBox.Enabled = Not DialingCenterRadioButton.Checked
        DateCheckBox.Enabled = Not DialingCenterRadioButton.Checked

        Preview()

    End Sub

    Private Sub DoubleDialingCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DoubleDialingCheckBox.CheckedChanged

        ' Checking double numbering clears Center. If neither Left nor Right is checked, Dialing
        ' still reads as Center.
        If DoubleDialingCheckBox.Checked Then
            DialingCenterRadioButton.Checked = False
        End If

        Preview()

    End Sub

    Private Sub DialingLeftRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles DialingLeftRadioButton.CheckedChanged
        Preview()
    End Sub

    Private Sub DialingRightRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles DialingRightRadioButton.CheckedChanged
        Preview()
    End Sub

    Private Sub FormatDateTextBox_TextChanged(sender As Object, e As EventArgs) Handles FormatDateTextBox.TextChanged

    End Sub

    ''' <summary>
    ''' Redraws on demand; editing the format text triggers no redraw because its TextChanged
    ''' handler is empty.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Preview()
    End Sub

    Private Sub FooterSettingForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The flag is set before Refresh and Preview so that this first Preview actually draws.
        ' Refresh paints the form before the preview is built.
        bShown = True
        Me.Refresh()
        Preview()
    End Sub
End Class
End Namespace
