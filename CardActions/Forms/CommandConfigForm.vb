' Wraps a command's settings control in a dialog titled after the action, with Cancel and OK in a
' bar along the bottom. Callers hook OkButton.Click to copy the control's value into the action.
Imports System.Drawing
Imports System.Windows.Forms

Namespace CardActions.Forms
    ''' <summary>The dialog that shows a command's settings control with OK and Cancel.</summary>
    Public Class CommandConfigForm
        Inherits Form

        Public ReadOnly Property OkButton As Button

        Public Sub New(control As Control, action As CardAction)
            Text = "CardActions - " & action.Name
            Name = Text
            StartPosition = FormStartPosition.CenterParent
            ' The client area is at least 300 wide; the extra 40 in height leaves room for the
            ' 36-high button bar.
            ClientSize = New Size(Math.Max(control.Width, 300), control.Height + 40)

            Dim bottom As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
            ' Both buttons carry a DialogResult, so either one closes a dialog opened with
            ' ShowDialog.
            Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            OkButton = New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            bottom.Controls.Add(cancel)
            bottom.Controls.Add(OkButton)

            control.Dock = DockStyle.Fill
            Controls.Add(control)
            Controls.Add(bottom)
            AcceptButton = OkButton
            CancelButton = cancel
        End Sub
    End Class
End Namespace
