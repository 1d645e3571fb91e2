' Lists the log files in the "solteMexLogFiles" folder under the user's temp directory whose names
' start with ProductName, shows the text of the selected one, and lets the user delete all but
' one. Loading fills the list, selects the first entry and runs the selection handler to display
' it. Deleting first checks which files are locked, then asks for confirmation. Captions and
' messages come from the TT_Global.rdStandard translation lookup, and unexpected errors go to its
' error log.
Imports System.Windows
Imports System.Windows.Input


Public Class swfLog
    ''' <summary>
    ''' Prefix that filters which log files are listed. It must be set before the window loads.
    ''' </summary>
    Property ProductName As String = "ProductName"
    ''' <summary>
    ''' Caption used for every message box.
    ''' </summary>
    Property SuiteName As String = "solteMex"
    Private Sub swfAbout_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Try
            'REMPLISSAGE DE LA LISTE
            Dim MyListLogFiles() As String = IO.Directory.GetFiles(IO.Path.Combine(IO.Path.GetTempPath, "solteMexLogFiles"), ProductName & "*")
            swcListLogs.Items.Clear()
            For Each foundFile As String In MyListLogFiles
                ' Inserting at index 0 reverses the directory order. Entries lose their extension,
                ' and the selection handler adds ".log" back.
                swcListLogs.Items.Insert(0, IO.Path.GetFileNameWithoutExtension(foundFile))
            Next
            If swcListLogs.Items.Count > 0 Then
                swcListLogs.SelectedIndex = 0
                ' Called directly because the handler reads only SelectedItem and ignores its
                ' arguments.
                swcListLogs_SelectionChanged(Nothing, Nothing)
            End If

            'TRADUCTION DU FORMULAIRE
            Me.Title = TT_Global.rdStandard.mcmyCAD.Traduction("frmLogFiles.Text", "", "", "", "", "")
            swcDeleteAll.Content = TT_Global.rdStandard.mcmyCAD.Traduction("frmLogFiles.swfbClearAllLog.Text", "", "", "", "", "")
            swcClose.Content = TT_Global.rdStandard.mcmyCAD.Traduction("frmLogFiles.swfbClose.Text", "", "", "", "", "")

        Catch ex As Exception
            TT_Global.rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
    Private Sub swcClose_Click(sender As Object, e As RoutedEventArgs) Handles swcClose.Click
        Try
            Me.DialogResult = True
            Me.Close()
        Catch ex As Exception
            TT_Global.rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub ToolWindow_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.Key
                Case Key.Escape
                    ' Escape goes through the same close path as the button.
                    swcClose_Click(swcClose, Nothing)
            End Select
        Catch ex As Exception
            TT_Global.rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub swcListLogs_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles swcListLogs.SelectionChanged
        Try
            ' With no selection the name is empty, so the path ends in just ".log". That file is
            ' normally absent, so the text box stays blank.
            Dim MyLogName As String = If(swcListLogs.SelectedItem Is Nothing, "", swcListLogs.SelectedItem.ToString)
            Dim MyLogFileName As String = IO.Path.Combine(IO.Path.Combine(IO.Path.GetTempPath, "solteMexLogFiles"), MyLogName & ".log")
            Dim MyLogFileNameTempo As String = IO.Path.GetTempFileName()
            swcLog.Text = ""
            Try
                If IO.File.Exists(MyLogFileName) Then
                    ' The log is read from a temporary copy rather than the file itself. The
                    ' Finally block deletes that copy even when the read fails.
                    IO.File.Copy(MyLogFileName, MyLogFileNameTempo, True)
                    Dim SR As New IO.StreamReader(MyLogFileNameTempo)
                    swcLog.Text = SR.ReadToEnd
                    SR.Close()
                End If
            Catch ex As Exception
                ' Read failures are shown in the text box instead of being written to the error
                ' log.
                swcLog.Text = "File error : " & ex.Message
            Finally
                IO.File.Delete(MyLogFileNameTempo)
            End Try
        Catch ex As Exception
            TT_Global.rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub swcDeleteAll_Click(sender As Object, e As RoutedEventArgs) Handles swcDeleteAll.Click
        ' All files in the folder count here, whatever their prefix; a missing folder gives an
        ' empty array.
        Dim MyListLogFiles() As String = If(IO.Directory.Exists(IO.Path.Combine(IO.Path.GetTempPath, "solteMexLogFiles")), IO.Directory.GetFiles(IO.Path.Combine(IO.Path.GetTempPath, "solteMexLogFiles"), "*.*"), New String() {})
        Dim curlog As String
        Dim ii As Integer = 0

        If swcListLogs.Items.Count = 0 Then
            curlog = ""
        Else
            ' The first list entry is the log shown on load, and it is spared from deletion.
            curlog = swcListLogs.Items(0).ToString
        End If
        For Each foundFile As String In MyListLogFiles
            Try
                ' Renaming a file away and back tests whether it is locked; each failure adds one
                ' to ii.
                IO.File.Move(foundFile, foundFile & "_")
                IO.File.Move(foundFile & "_", foundFile)
            Catch ex As Exception
                ii = ii + 1
            End Try
        Next

        ' When every file is locked, a warning replaces the question. For example, 3 files with 3
        ' failures shows msg042, and 0 files also gives 0 = 0.
        If ii = MyListLogFiles.Length Then
            MessageBox.Show(String.Format(TT_Global.rdStandard.mcmyCAD.Traduction("msg042", "", "", "", "", ""), MyListLogFiles.Length), SuiteName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        Else
            Try
                Dim rep = MessageBox.Show(String.Format(TT_Global.rdStandard.mcmyCAD.Traduction("msg033", "", "", "", "", ""), MyListLogFiles.Length), SuiteName, MessageBoxButton.YesNo, MessageBoxImage.Question)
                If rep = MessageBoxResult.Yes Then
                    swcListLogs.Items.Clear()
                    ' The list is reset to hold only the kept log.
                    swcListLogs.Items.Add(curlog)
                    swcListLogs.SelectedIndex = 0
                    ii = 0
                    For Each foundFile As String In MyListLogFiles
                        Try
                            ' The comparison uses the name without its extension and is
                            ' case-sensitive, so every file sharing the kept base name survives.
                            If IO.Path.GetFileNameWithoutExtension(foundFile) <> curlog Then IO.File.Delete(foundFile)
                        Catch ex As Exception
                            ii = ii + 1
                        End Try
                    Next

                    If ii > 0 Then
                        ' msg041 receives the number of files that could not be deleted.
                        MessageBox.Show(String.Format(TT_Global.rdStandard.mcmyCAD.Traduction("msg041", "", "", "", "", ""), ii), SuiteName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                    End If
                End If
            Catch ex As Exception
                TT_Global.rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try
        End If

    End Sub

End Class
