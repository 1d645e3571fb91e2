''' <summary>
''' Wraps one Button, one TextBox or both, and relays their mouse, keyboard, text and focus events
''' to the owning UCConcatButton. Each handler builds a delegate aimed at one of the owner's methods
''' and runs it through oMain.Invoke, passing the control that raised the event. Button drag and
''' release also pass the cursor's X position. The shared state is oMain, set once in the
''' constructor, and blDrop, which a left-button drag sets and a button click clears.
''' </summary>
Friend Class myControl


    Public WithEvents oButton As Button
    Public WithEvents oTextBox As TextBox
    Public HasFocus As Boolean
    Private oMain As UCConcatButton
    Private blDrop As Boolean

    Public Property btButton As Button
        Get
            Return oButton
        End Get
        Set(value As Button)
            oButton = value
        End Set
    End Property
    Public Property tbTextBox As TextBox
        Get
            Return oTextBox
        End Get
        Set(value As TextBox)
            oTextBox = value
        End Set
    End Property

    Private inPosX As Integer
    ''' <summary>
    ''' Prefers the button's Left when a button is assigned, falls back to the text box, and returns
    ''' 0 when neither is set.
    ''' </summary>
    Public ReadOnly Property pLeft As Integer
        Get
            If Not oButton Is Nothing Then
                Return oButton.Left
            ElseIf Not oTextBox Is Nothing Then
                Return oTextBox.Left
            Else
                Return 0
            End If


        End Get
    End Property

    ''' <summary>
    ''' Every event handler below dispatches to this owner, so it must be the UCConcatButton that
    ''' should receive the events.
    ''' </summary>
    Public Sub New(ByRef _Main As UCConcatButton)
        MyBase.New()

        oMain = _Main
    End Sub

    Private Sub oButton_KeyDown(sender As Object, e As Object) Handles oButton.KeyDown
        ' Delete or Backspace asks the owner to remove this control, Ctrl+C and Ctrl+V request
        ' copy and paste, and Ctrl+Enter is routed to the same handler as a double click. Because
        ' e is typed Object, KeyCode and Control are resolved late-bound at run time.
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
            oMain.Invoke(New EventSuppress(AddressOf oMain.ControlSuppress), oButton)

        ElseIf e.KeyCode = Keys.C And e.Control = True Then
            oMain.Invoke(New EventCopy(AddressOf oMain.ControlCopy), oButton)
        ElseIf e.KeyCode = Keys.V And e.Control = True Then
            oMain.Invoke(New EventPaste(AddressOf oMain.ControlPaste), oButton)
        ElseIf e.KeyCode = Keys.Enter And e.Control = True Then
            oMain.Invoke(New EventButtonClick(AddressOf oMain.EventButtonClick), oButton)
        End If

    End Sub

    Private Sub oButton_MouseClick(sender As Object, e As Object) Handles oButton.MouseClick
        'send e to main thread
        blDrop = False
        oMain.Invoke(New EventFocus(AddressOf oMain.ControlGotFocus), oButton)
    End Sub
    Private Sub oTextBox_MouseClick(sender As Object, e As Object) Handles oTextBox.MouseClick
        'send e to main thread
        oMain.Invoke(New EventFocus(AddressOf oMain.ControlGotFocus), oTextBox)
    End Sub

    Private Sub oButton_MouseUp(sender As Object, e As Object) Handles oButton.MouseUp
        If e.Button = MouseButtons.Left Then
            'send e to main thread
            oMain.Invoke(New EventSelection(AddressOf oMain.ButtonUp), oButton, e.X)
        End If
    End Sub

    Private Sub oButton_MouseMove(sender As Object, e As Object) Handles oButton.MouseMove
        If e.Button = MouseButtons.Left Then
            'send e to main thread
            oMain.Invoke(New EventSelection(AddressOf oMain.ButtonDrag), oButton, e.X)
            blDrop = True
        End If
    End Sub
    Private Sub oTextBox_TextChanged(sender As Object, e As EventArgs) Handles oTextBox.TextChanged
        'send e to main thread
        oMain.Invoke(New EventTextChanged(AddressOf oMain.TextBox_TextChanged), oTextBox)

    End Sub
    Private Sub oTextBox_LostFocus(sender As Object, e As EventArgs) Handles oTextBox.LostFocus
        'send e to main thread
        oMain.Invoke(New EventTextLostFocus(AddressOf oMain.TextBox_LostFocus), oTextBox)
    End Sub

    Private Sub oButton_Click(sender As Object, e As Object) Handles oButton.Click

    End Sub

    Private Sub oButton_MouseDown(sender As Object, e As Object) Handles oButton.MouseDown
        ' Clicks is 1 on the first press and 2 on the second press of a double click. A double
        ' click therefore fires EventButtonOneClick and then EventButtonClick, and any other count
        ' does nothing.
        Dim nr As Object = e.Clicks
        If nr = 1 Then
            'send e to main thread
            oMain.Invoke(New EventButtonOneClick(AddressOf oMain.EventButtonOneClick), oButton)
        ElseIf nr = 2 Then
            oMain.Invoke(New EventButtonClick(AddressOf oMain.EventButtonClick), oButton)
        End If
    End Sub

    ''' <summary>
    ''' These signatures must match the owner's target methods. EventSelection adds the cursor's X
    ''' position for the drag and release handlers.
    ''' </summary>
    Public Delegate Sub EventButtonOneClick(_Control As Control)
    Public Delegate Sub EventButtonClick(_Control As Control)
    Public Delegate Sub EventTextChanged(_Control As Control)
    Public Delegate Sub EventTextLostFocus(_Control As Control)
    Public Delegate Sub EventFocus(_Control As Control)
    Public Delegate Sub EventSuppress(_Control As Control)

    Public Delegate Sub EventCopy(_Control As Control)
    Public Delegate Sub EventPaste(_Control As Control)
    Public Delegate Sub EventSelection(_Control As Control, _DeltaX As Integer)
End Class
