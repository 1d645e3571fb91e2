' Shows a list whose items are selected as the user types matching text, with toolbar buttons that
' check or uncheck every item. The filter button's Tag guards the text handler against re-entry,
' and the text box's Tag holds the text being processed. The Standard object from the constructor
' supplies matching and tooltip text.
Imports myPDMStandard2013

Public Class ucList

    Private myPDMStandard As Standard

#Region "Text"
	Private Sub swftxtSelect_Click(sender As System.Object, e As System.EventArgs) Handles swftxtSelect.Click

	End Sub

    Private Sub swftxtSelect_TextChanged(sender As Object, e As System.EventArgs) Handles swftxtSelect.TextChanged

		' Tag starts as Nothing, which CBool turns into False; while it is True, nested
		' TextChanged events are ignored.
		If Not CBool(swflFilter.Tag) Then

			swftxtSelect.Tag = swftxtSelect.Text

			swflFilter.Tag = True
			' Empty text clears every selection instead of matching all items.
			If swftxtSelect.Text = "" Then

				For Each Ligne As ListViewItem In swflbItems.Items
					Ligne.Selected = False
				Next
				swftxtSelect.Focus()
				swftxtSelect.SelectionLength = 0
				swftxtSelect.SelectionStart = swftxtSelect.Text.Length

			Else
				For Each Ligne As ListViewItem In swflbItems.Items
					' The typed text gets asterisks on both sides before comparison.
					If myPDMStandard.mcStrings.CheckEgalityWithJoker(Ligne.Text, "*" & swftxtSelect.Text & "*", False) Then
						Ligne.Selected = True

					Else
						Ligne.Selected = False
					End If
				Next
				swftxtSelect.Focus()
				swftxtSelect.SelectionLength = 0
				swftxtSelect.SelectionStart = swftxtSelect.Text.Length

			End If
			swflFilter.Tag = False
			' A change ignored during this pass is handled by running again.
			If swftxtSelect.Tag.ToString <> swftxtSelect.Text Then
				swftxtSelect_TextChanged(sender, e)
			End If

		End If
	End Sub

	Public Sub New()
		InitializeComponent()
	End Sub

    Public Sub New(ByVal _oStandard As Standard)
        InitializeComponent()

        myPDMStandard = _oStandard

		swfbSelectAll.ToolTipText = myPDMStandard.mcmyCAD.Traduction("", "", "", "", "", "")
		swfbUnSelectAll.ToolTipText = myPDMStandard.mcmyCAD.Traduction("", "", "", "", "", "")
		swflFilter.ToolTipText = myPDMStandard.mcmyCAD.Traduction("", "", "", "", "", "")
		swftxtSelect.ToolTipText = myPDMStandard.mcmyCAD.Traduction("", "", "", "", "", "")


		'Load Translations
	End Sub
#End Region

	Private Sub swflbItems_SizeChanged(sender As System.Object, e As System.EventArgs) Handles swflbItems.SizeChanged

		' A 300-pixel list gives a 260-pixel column.
		swflbItems.Columns(0).Width = swflbItems.Width - 40
	End Sub

	Private Sub ToolStripButton2_Click(sender As System.Object, e As System.EventArgs) Handles swfbUnSelectAll.Click

		' This changes check state, not the selection set by the text filter.
		For i As Integer = 0 To swflbItems.Items.Count - 1
			swflbItems.Items(i).Checked = False
		Next

	End Sub

	Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles swfbSelectAll.Click

		For i As Integer = 0 To swflbItems.Items.Count - 1
			swflbItems.Items(i).Checked = True
		Next

	End Sub

End Class
