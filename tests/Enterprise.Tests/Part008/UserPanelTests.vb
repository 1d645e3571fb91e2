Imports System.Reflection
Imports BelsaZo.Legacy
Imports Xunit

Namespace Part008

    ''' <summary>The titled panel on a shown form: collapsing, stacking, painting and its check box.</summary>
    Public Class UserPanelTests

        Private Shared Function ShowOnForm(ParamArray panels As Control()) As Form
            Dim form As New Form With {.Width = 600, .Height = 700}
            Dim host As New Panel With {.Dock = DockStyle.Fill, .Tag = "auto"}
            form.Controls.Add(host)
            host.Controls.AddRange(panels)
            form.Show()
            Application.DoEvents()
            Return form
        End Function

        Private Shared Sub ClickAt(panel As UserPanel, y As Integer)
            GetType(Control).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).
                Invoke(panel, {New MouseEventArgs(MouseButtons.Left, 1, 50, y, 0)})
        End Sub

        <Fact>
        Public Sub TitleClickCollapsesAndExpands()
            Dim panel As New UserPanel With {.Top = 10, .Width = 400, .Height = 200}
            Dim tagged As New Label With {.Tag = "field", .Top = 40}
            Dim kept As New Label With {.Tag = "Hide", .Top = 60}
            panel.Controls.AddRange({tagged, kept})
            Dim changes As New List(Of Boolean), afters As New List(Of Boolean)
            AddHandler panel.mcExpandChange, Sub(s, expanded) changes.Add(expanded)
            AddHandler panel.mcAfterExpandChange, Sub(s, expanded) afters.Add(expanded)
            Using form = ShowOnForm(panel)
                ClickAt(panel, 5)
                Assert.False(panel.Expand)
                Assert.Equal(26, panel.Height)
                Assert.Equal(200, panel.ExpandHight)
                Assert.False(tagged.Visible)
                Assert.True(kept.Visible)
                Assert.Equal({False}, changes)
                Assert.Equal({False}, afters)

                ClickAt(panel, 5)
                Assert.True(panel.Expand)
                Assert.Equal(200, panel.Height)
                Assert.True(tagged.Visible)
                Assert.Equal({False, True}, changes)

                ' Below the title band nothing toggles; AsTitle panels never toggle.
                ClickAt(panel, 100)
                panel.PanelStyle = UserPanel.inBorderSyle.AsTitle
                ClickAt(panel, 5)
                Assert.Equal(200, panel.Height)
                Assert.Equal({False, True}, changes)
            End Using
        End Sub

        <Fact>
        Public Sub CollapsingRestacksSiblingPanelsUnderAnAutoParent()
            Dim first As New UserPanel With {.Top = 10, .Height = 200, .Width = 400}
            Dim second As New UserPanel With {.Top = 300, .Height = 50, .Width = 400, .StepLine = 40}
            Dim third As New UserPanel With {.Top = 500, .Height = 80, .Width = 400}
            Dim other As New Panel With {.Top = 250, .Height = 10}
            Using form = ShowOnForm(third, other, first, second)
                ClickAt(first, 5)
                Assert.Equal(10, first.Top)
                Assert.Equal(10 + 26 + 15, second.Top)
                Assert.Equal(second.Bottom + 15, third.Top)
                Assert.Equal(250, other.Top)
            End Using
        End Sub

        <Fact>
        Public Sub PaintsTheTitleBandInItsColoursAndGreyWhenDisabled()
            Dim panel As New UserPanel With {.Width = 400, .Height = 120, .ColorStyle = UserPanel.inColorStyle.Custom}
            Using form = ShowOnForm(panel)
                panel.BackColorTitle1 = Color.FromArgb(200, 0, 0)
                panel.BackColorTitle2 = Color.FromArgb(0, 0, 100)
                Using bmp As New Bitmap(panel.Width, panel.Height)
                    panel.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                    ' The band shades from the upper colour down to the lower one.
                    Dim upper As Color = bmp.GetPixel(380, 4), lower As Color = bmp.GetPixel(380, 20)
                    Assert.True(upper.R > 100 AndAlso upper.B < 50, upper.ToString)
                    Assert.True(lower.R < 100 AndAlso lower.B > 50, lower.ToString)
                End Using

                panel.Enabled = False
                Assert.Equal(Color.FromArgb(66, 66, 66), panel.BackColorTitle1)
                panel.BorderColor = Color.Red
                Assert.NotEqual(Color.Red.ToArgb, panel.BorderColor.ToArgb)
                Using bmp As New Bitmap(panel.Width, panel.Height)
                    panel.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                    Dim band As Color = bmp.GetPixel(380, 12)
                    Assert.True(band.R = band.G AndAlso band.G = band.B, band.ToString)
                End Using
                panel.Enabled = True
                Assert.Equal(Color.FromArgb(200, 0, 0).ToArgb, panel.BackColorTitle1.ToArgb)
            End Using
        End Sub

        <Fact>
        Public Sub CollapsedBeforeTheFormIsShown()
            Dim panel As New UserPanel With {.Width = 400, .Height = 200}
            Dim tagged As New Label With {.Tag = "field", .Top = 40}
            panel.Controls.Add(tagged)
            Using form As New Form
                form.Controls.Add(panel)
                panel.Expand = False
                Assert.Equal(26, panel.Height)
                form.Show()
                Assert.False(tagged.Visible)
            End Using
        End Sub

        <Fact>
        Public Sub TitleCheckBoxShowsAndStaysOnCollapse()
            Dim panel As New UserPanel With {.Width = 400, .Height = 120}
            Using form = ShowOnForm(panel)
                Assert.True(panel.Controls.Contains(panel._checkbox))
                panel.CheckboxEnabled = False
                Assert.False(panel._checkbox.Visible)
                panel.CheckboxEnabled = True
                Assert.True(panel._checkbox.Visible)
                Assert.Equal(New Point(30, -2), panel._checkbox.Location)
                panel.Expand = False
                Assert.Equal(26, panel.Height)
                Assert.True(panel._checkbox.Visible)
            End Using
        End Sub

    End Class

End Namespace
