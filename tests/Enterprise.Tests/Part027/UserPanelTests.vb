Imports System.Reflection
Imports torneLix.RD.Tools.SmartCounter
Imports Xunit

Namespace Part027

    ''' <summary>The collapsible panel of the counter editor on a shown form.</summary>
    Public Class UserPanelTests

        Private Shared Function ShowOnForm(panel As UserPanel) As Form
            Dim form As New Form With {.Width = 600, .Height = 400}
            form.Controls.Add(panel)
            form.Show()
            Application.DoEvents()
            Return form
        End Function

        <Fact>
        Public Sub TitleClickCollapsesWithOneAfterExpandEvent()
            Dim panel As New UserPanel With {.Top = 10, .Width = 400, .Height = 200}
            Dim afters As New List(Of Boolean)
            AddHandler panel.mcAfterExpandChange, Sub(s, expanded) afters.Add(expanded)
            Using form = ShowOnForm(panel)
                GetType(Control).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).
                    Invoke(panel, {New MouseEventArgs(MouseButtons.Left, 1, 50, 5, 0)})
                Assert.False(panel.Expand)
                Assert.Equal(26, panel.Height)
                Assert.Equal({False}, afters)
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
        Public Sub TitleBandShadesFromItsUpperToItsLowerColour()
            Dim panel As New UserPanel With {.Width = 400, .Height = 120, .ColorStyle = UserPanel.inColorStyle.Custom}
            Using form = ShowOnForm(panel)
                panel.BackColorTitle1 = Color.FromArgb(200, 0, 0)
                panel.BackColorTitle2 = Color.FromArgb(0, 0, 100)
                Using bmp As New Bitmap(panel.Width, panel.Height)
                    panel.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                    Dim upper As Color = bmp.GetPixel(380, 4), lower As Color = bmp.GetPixel(380, 20)
                    Assert.True(upper.R > 100 AndAlso upper.B < 50, upper.ToString)
                    Assert.True(lower.R < 100 AndAlso lower.B > 50, lower.ToString)
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub CustomColoursComeBackWhenEnabledAgain()
            Dim panel As New UserPanel With {.Width = 400, .Height = 120, .ColorStyle = UserPanel.inColorStyle.Custom}
            Using form = ShowOnForm(panel)
                panel.BackColorTitle1 = Color.FromArgb(200, 0, 0)
                panel.Enabled = False
                Assert.Equal(Color.FromArgb(66, 66, 66).ToArgb, panel.BackColorTitle1.ToArgb)
                panel.Enabled = True
                Assert.Equal(Color.FromArgb(200, 0, 0).ToArgb, panel.BackColorTitle1.ToArgb)
            End Using
        End Sub

    End Class

End Namespace
