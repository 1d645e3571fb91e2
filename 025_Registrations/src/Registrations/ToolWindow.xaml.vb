' Shows a properties window for one file path. The constructor checks whether the path has a
' registered client and, if the file exists, loads its associated icon, title and a list of file
' and version details. The load and close handlers restore and save the window layout under the
' window's name. Escape, the close button and left-button dragging handle the window itself. The
' uninstall button looks the registration up again on click, starts the uninstall command built
' from it and ends the application.
Imports System.ComponentModel
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace Registrations
Public Class ToolWindow
    ''' <summary>
    ''' Path given to the constructor, kept so the uninstall handler can query the registration
    ''' again later.
    ''' </summary>
    Dim PathToTools As String
    Public Sub New(_Path As String)
        MyBase.New()
        ' Starts False, so an exception before the lookup leaves the uninstall controls hidden.
        Dim hasClient As Boolean = False
        Try

            ' This call is required by the designer.
            InitializeComponent()
            ' Runs right after InitializeComponent and ahead of FillFeilds, whose labels all go
            ' through Library.Translate.
            RG_GLOBAL.Library.LoadNLS(RG_GLOBAL.NLS_RESSOURCE)
            ' Add any initialization after the InitializeComponent() call.
            Dim lnchName = Path.GetFileNameWithoutExtension(_Path)
            PathToTools = _Path
            ' This runs even when the file no longer exists, so the uninstall controls depend on
            ' the registration, not on the file. If it or an earlier step throws, both controls
            ' are hidden below.
            hasClient = RG_GLOBAL.Functions.GetClient(PathToTools).Count > 0
            ' A missing file leaves the icon, title and properties list at their designer
            ' defaults, with nothing logged.
            If File.Exists(_Path) Then
                Dim ic = Drawing.Icon.ExtractAssociatedIcon(_Path)
                Dim ss = RG_GLOBAL.Library.CreateBitmapSourceFromBitmap(ic.ToBitmap())
                Me.KeyImage.Source = ss
                Me.Title.Text = Path.GetFileNameWithoutExtension(_Path)
                ' FillFeilds catches its own errors, so a failure there does not hide the
                ' uninstall controls.
                FillFeilds(_Path)

            End If
        Catch ex As Exception
            RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
        End Try
        ' The Nothing checks cover InitializeComponent itself having thrown, in which case these
        ' named controls were never assigned.
        If Not hasClient AndAlso UninstallButton IsNot Nothing AndAlso Image2 IsNot Nothing Then
            UninstallButton.Visibility = Visibility.Hidden
            Image2.Visibility = Visibility.Hidden
        End If
    End Sub
    Private Sub ToolWindow_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Try
            RG_GLOBAL.Library.TranslateWindow(Me, Nothing)
            ' Restores the saved window state under MyName, the same key the Closing handler saves
            ' with.
            RG_GLOBAL.Library.GetWindowState(Me, MyName)

        Catch ex As Exception
            RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
        End Try
    End Sub
    Private Sub ToolWindow_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        Try
            RG_GLOBAL.Library.SaveWindowState(Me, MyName)
        Catch ex As Exception
            RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)

        End Try
    End Sub
    Private Sub Button_Close_Click(sender As Object, e As RoutedEventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
    Private Sub Toolwindow_MouseDown(sender As Object, e As MouseButtonEventArgs) Handles Me.MouseLeftButtonDown
        Try
            ' DragMove throws when the left button is no longer pressed, and the exception is
            ' swallowed so a stray event cannot crash the window.
            Me.DragMove()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ProjectWindow_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.Key
            Case Key.Escape
                ' Escape reuses the close button handler, and the Nothing event args do no harm
                ' because that handler ignores them.
                Button_Close_Click(CloseButton, Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' Appends a bold name row, then rows for the folder, dates, size and version-resource fields,
    ''' each with a translated label. Calling it again adds every row a second time. If a step
    ''' throws, the rows already added stay and the rest are skipped.
    ''' </summary>
    Public Sub FillFeilds(_Path As String)
        Try
            Dim fi = FileVersionInfo.GetVersionInfo(_Path)
            Dim DL = New System.IO.FileInfo(_Path)
            Dim ty = New ListViewItem With {.Content = New PropertiesValues(RG_GLOBAL.Library.Translate(Strings.Name, Nothing), Path.GetFileName(_Path))}
            Me.PropertiesList.Items.Add(ty)
            ty.FontWeight = FontWeights.Bold
            ty = New ListViewItem With {.Content = New PropertiesValues(RG_GLOBAL.Library.Translate(Strings.Folder, Nothing), System.IO.Path.GetDirectoryName(_Path))}

            Me.PropertiesList.Items.Add(ty)
            ty = New ListViewItem With {.Content = New PropertiesValues(RG_GLOBAL.Library.Translate(Strings.CreatedValue, Nothing), String.Format(Strings.DateFormat, DL.CreationTime.ToLongDateString, DL.CreationTime.ToLongTimeString))}

            Me.PropertiesList.Items.Add(ty)

            ty = New ListViewItem With {.Content = New PropertiesValues(RG_GLOBAL.Library.Translate(Strings.Modified, Nothing), String.Format(Strings.DateFormat, DL.LastWriteTime.ToLongDateString, DL.LastWriteTime.ToLongTimeString))}

            Me.PropertiesList.Items.Add(ty)

            ' Kilobytes are truncated, not rounded. A 5000-byte file gives 5000/1024 = 4.88, shown
            ' as 4 next to the exact 5000 bytes.
            ty = New ListViewItem With {.Content = New PropertiesValues(RG_GLOBAL.Library.Translate(Strings.Size, Nothing), String.Format(Strings.FileSizeKB, Math.Truncate(DL.Length / 1024).ToString(Strings.IntegerFormat), DL.Length.ToString(Strings.IntegerFormat)))}

            Me.PropertiesList.Items.Add(ty)
            ty = New ListViewItem With {.Content = New PropertiesValues(RG_GLOBAL.Library.Translate(Strings.FileName, Nothing), fi.FileName)}

            Me.PropertiesList.Items.Add(ty)

            ty = New ListViewItem With {.Content = New PropertiesValues(RG_GLOBAL.Library.Translate(Strings.Description, Nothing), fi.FileDescription)}

            Me.PropertiesList.Items.Add(ty)

            ty = New ListViewItem With {.Content = New PropertiesValues(RG_GLOBAL.Library.Translate(Strings.Company, Nothing), fi.CompanyName)}

            Me.PropertiesList.Items.Add(ty)

            ty = New ListViewItem With {.Content = New PropertiesValues(RG_GLOBAL.Library.Translate(Strings.Copyright, Nothing), fi.LegalCopyright)}

            Me.PropertiesList.Items.Add(ty)
            ty = New ListViewItem With {.Content = New PropertiesValues(RG_GLOBAL.Library.Translate(Strings.Language, Nothing), fi.Language)}

            Me.PropertiesList.Items.Add(ty)
            ty = New ListViewItem With {.Content = New PropertiesValues(RG_GLOBAL.Library.Translate(Strings.ProductVersion, Nothing), fi.ProductMajorPart & Strings.NumericDot & fi.ProductMinorPart & Strings.NumericDot & fi.ProductBuildPart)}
            Me.PropertiesList.Items.Add(ty)
            ty = New ListViewItem With {.Content = New PropertiesValues(RG_GLOBAL.Library.Translate(Strings.FileVersion, Nothing), fi.FileVersion)}

            Me.PropertiesList.Items.Add(ty)
            ty = New ListViewItem With {.Content = New PropertiesValues(RG_GLOBAL.Library.Translate(Strings.Trademarks, Nothing), fi.LegalTrademarks)}

            Me.PropertiesList.Items.Add(ty)


        Catch ex As Exception
            RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
        End Try

    End Sub

    Private Sub Button_TUninstall_Click(sender As Object, e As RoutedEventArgs) Handles UninstallButton.Click
        Try
            ' Queries the registration again at click time instead of reusing the constructor's
            ' result.
            Dim cli = RG_GLOBAL.Functions.GetClient(PathToTools)
            If cli.Count > 0 Then
                Dim si = cli(3)
                ' Shell starts the command without waiting. End then terminates the whole
                ' application at once, so this window's Closing handler does not run and its
                ' layout is not saved.
                Interaction.Shell(String.Format(Strings.UninstallCommand, si), AppWinStyle.NormalFocus, False, -1)
                End
            End If
        Catch ex As Exception
            RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
        End Try
    End Sub
End Class

End Namespace
