' Gives app-wide access to the running WPF application, the computer, the user, the log and a
' holder of window instances, each of the last four read through its own ThreadLocalHolder.
' WindowHolder keeps one MailActivation and one MainWindow. A Get method builds its window on
' first use and then returns the same object. The matching Set method accepts only Nothing, which
' clears the slot so the next Get builds a fresh window. Both windows are built through one helper
' that catches a type being built again on a thread before its first build finishes.
Namespace ApplicationHost

    <HideModuleName()>
    Friend Module Services

        Private _computerHolder As New Globals.ThreadLocalHolder(Of Microsoft.VisualBasic.Devices.Computer)()
        Private _userHolder As New Globals.ThreadLocalHolder(Of Microsoft.VisualBasic.ApplicationServices.User)()
        Private _windowsHolder As New Globals.ThreadLocalHolder(Of WindowHolder)()
        Private _logHolder As New Globals.ThreadLocalHolder(Of Microsoft.VisualBasic.Logging.Log)()

        Friend ReadOnly Property GetApplication As Registrations.Application
            Get
                ' CType throws InvalidCastException when the current application object is of
                ' another type, and yields Nothing when no application object exists.
                Return CType(System.Windows.Application.Current, Registrations.Application)
            End Get
        End Property

        Friend ReadOnly Property GetComputer As Microsoft.VisualBasic.Devices.Computer
            Get
                Return _computerHolder.Instance()
            End Get
        End Property

        Friend ReadOnly Property GetUser As Microsoft.VisualBasic.ApplicationServices.User
            Get
                Return _userHolder.Instance()
            End Get
        End Property

        Friend ReadOnly Property GetLog As Microsoft.VisualBasic.Logging.Log
            Get
                Return _logHolder.Instance()
            End Get
        End Property

        Friend ReadOnly Property GetWindows As WindowHolder
            <DebuggerHidden()>
            Get
                Return _windowsHolder.Instance()
            End Get
        End Property

        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
        Friend NotInheritable Class WindowHolder

            ''' <summary>
            ''' Each thread gets its own table, which starts as Nothing and is created on first use
            ''' in CreateInstance, so nested construction is tracked per thread.
            ''' </summary>
            <ThreadStatic()>
            Private Shared _creatingTypes As Hashtable

            <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
            Public _mailActivation As Registrations.MailActivation

            <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
            Public _mainWindow As Registrations.MainWindow

            <DebuggerHidden()>
            Private Shared Function CreateInstance(Of TWindow As {System.Windows.Window, New})(instance As TWindow) As TWindow
                Dim result As TWindow
                If instance Is Nothing Then
                    If _creatingTypes IsNot Nothing Then
                        If _creatingTypes.ContainsKey(GetType(TWindow)) Then
                            Throw New InvalidOperationException(Global.App.Resources.StringTable.LoadString425())
                        End If
                    Else
                        _creatingTypes = New Hashtable()
                    End If
                    _creatingTypes.Add(GetType(TWindow), Nothing)
                    Try
                        result = New TWindow()
                    Finally
                        ' Runs even when the constructor throws, so a later call can try again
                        ' instead of being reported as nested construction.
                        _creatingTypes.Remove(GetType(TWindow))
                    End Try
                Else
                    result = instance
                End If
                Return result
            End Function

            <DebuggerHidden()>
            Private Sub DisposeInstance(Of TWindow As System.Windows.Window)(ByRef instance As TWindow)
                ' Only clears the field passed ByRef; the window itself is not closed here.
                instance = Nothing
            End Sub

            <DebuggerHidden()>
            <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
            Public Sub New()
            End Sub

            <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
            Public Overrides Function Equals(o As Object) As Boolean
                Return MyBase.Equals(o)
            End Function

            <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
            Public Overrides Function GetHashCode() As Integer
                Return MyBase.GetHashCode()
            End Function

            <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
            Friend Function GetWindowType() As Type
                ' Returns the holder's own type, not the type of either held window.
                Return GetType(WindowHolder)
            End Function

            <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
            Public Overrides Function ToString() As String
                Return MyBase.ToString()
            End Function

            Public Function GetMailActivation() As Registrations.MailActivation
                ' Storing the result back means later calls return this same window rather than
                ' building another.
                _mailActivation = CreateInstance(Of Registrations.MailActivation)(_mailActivation)
                Return _mailActivation
            End Function

            Public Function GetMainWindow() As Registrations.MainWindow
                _mainWindow = CreateInstance(Of Registrations.MainWindow)(_mainWindow)
                Return _mainWindow
            End Function

            Public Sub SetMailActivation(value As Registrations.MailActivation)
                ' Passing the current object does nothing and passing Nothing clears the slot. Any
                ' other window throws ArgumentException, so callers can reset the slot but never
                ' put in their own instance.
                If value IsNot _mailActivation Then
                    If value IsNot Nothing Then
                        Throw New ArgumentException(Global.App.Resources.StringTable.LoadString426())
                    End If
                    DisposeInstance(Of Registrations.MailActivation)(_mailActivation)
                End If
            End Sub

            Public Sub SetMainWindow(value As Registrations.MainWindow)
                ' Same rules as SetMailActivation, applied to the main window slot.
                If value IsNot _mainWindow Then
                    If value IsNot Nothing Then
                        Throw New ArgumentException(Global.App.Resources.StringTable.LoadString426())
                    End If
                    DisposeInstance(Of Registrations.MainWindow)(_mainWindow)
                End If
            End Sub
        End Class
    End Module
End Namespace
