' Shows a license's decoded details in a dialog centred on its owner window. The constructor reads
' each field from the encrypted license string through Library.ReadEncryptedLicense and swaps some
' raw values for translated placeholders. It then adds label/value rows to the list view and picks
' a status icon from the validity. Loading translates the window, positions it over the parent and
' hides the raw license text. GetValidityName maps a validity to its display label, and GetTools
' separately lists executables registered under an editor's registry key.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports Registrations.LightLibrary

Namespace Registrations
Public Class LicenseWindow

    ''' <summary>
    ''' Kept as passed in; every field shown in the dialog is decoded from this one string.
    ''' </summary>
    Private EncryptedLicense As String
    ''' <summary>
    ''' Read only in Window_Loaded to centre the dialog, so it must be set before the window loads.
    ''' </summary>
    Private parentForm As MainWindow

    ''' <summary>
    ''' Editor is shown both as its own row and at the start of the runtime range, and Until as the
    ''' end of the term. Any exception stops filling at that point, is logged at Info level, and
    ''' leaves the rows added so far.
    ''' </summary>
    Public Sub New(_Encryptedlicense As String, Editor As String, Until As String, Validity As Service.ValidityType, stCommentLicence As String, _Window As MainWindow)
        Try

            InitializeComponent()
            parentForm = _Window
            EncryptedLicense = _Encryptedlicense
            ' Library.LoadNLS runs before any Library.Translate call in this constructor.
            Library.LoadNLS(NLS_RESSOURCE)
            swtbComment.Text = stCommentLicence
            Dim _Edition As String = Library.ReadEncryptedLicense(EncryptedLicense, CodeElement.VersionTools)
            If _Edition = "N/A" Or _Edition = "NA" Then
                _Edition = Library.Translate("e1tpPgaV48rzIelNZb/YeQ==", Nothing) ' Professional
            End If


            If Library.ReadEncryptedLicense(EncryptedLicense, CodeElement.Serial) = "NA" Then
                If Not (Library.ReadEncryptedLicense(EncryptedLicense, CodeElement.MacAddress)) Is Nothing Then

                End If
            End If


            swctbLicence.Text = _Encryptedlicense.Trim()

            ' A serial starting with SV or equal to NOTHING is shown as the auto customer account
            ' label, which the serial check further down always accepts because it compares
            ' against the same translation.
            Dim Serial As String = Library.ReadEncryptedLicense(EncryptedLicense, CodeElement.Serial)
            If Serial.StartsWith("SV") Or Serial.Trim = "NOTHING" Then
                Serial = Library.Translate("JfaCp0jfqy17+3b9AQcF+g==", Nothing) ' Auto customer account
            End If
            Dim _LicenceId As String = Library.ReadEncryptedLicense(EncryptedLicense, CodeElement.LicenceId)
            Dim Company As String = Library.ReadEncryptedLicense(EncryptedLicense, CodeElement.Company)
            Dim Reseller As String = Library.ReadEncryptedLicense(EncryptedLicense, CodeElement.Reseller)
            ' The match ignores case, so "Administrator" or "SYSADMINISTRATOR" both get the fixed
            ' name.
            If Reseller.ToLower.Contains("administrator") Then
                Reseller = "Example Reseller"
            End If

            Dim _Order As String = Library.ReadEncryptedLicense(EncryptedLicense, CodeElement.Order)
            Dim MacAddress As String = Library.ReadEncryptedLicense(EncryptedLicense, CodeElement.MacAddress)

            Dim _LicenceType As String = Library.ReadEncryptedLicense(EncryptedLicense, CodeElement.Type)

            If MacAddress.Trim() = "NOTHING" Then
                MacAddress = Library.Translate("JfaCp0jfqy17+3b9AQcF+g==", Nothing) ' Auto customer account
            End If

            swclvLicenseInfos.Items.Add(New ListViewItem With {.Content = New ItemInfosValues(Library.Translate("HXy4kdSFEUHbKqrxqNvC7g==", Nothing), GetValidityName(Validity))}) ' Evaluation
            swclvLicenseInfos.Items.Add(New ListViewItem With {.Content = New ItemInfosValues(Library.Translate("DQb1uQr8E7GQjd1v0PvCiA==", Nothing), Editor)}) ' Editor
            ' When Company is "Undefined", Company and Reseller both become the not-available
            ' text, so both rows are still added.
            If Company = "Undefined" Then
                Company = Library.Translate("OAUq4TnSrQ/aEUlOWP3fjQ==", Nothing) ' Not available
                Reseller = Library.Translate("OAUq4TnSrQ/aEUlOWP3fjQ==", Nothing) ' Not available
            End If


            ' A null or empty value drops the row rather than showing a blank.
            If Not String.IsNullOrEmpty(Company) Then
                swclvLicenseInfos.Items.Add(New ListViewItem With {.Content = New ItemInfosValues(Library.Translate("Bt54aTVmQnSa7M67rNXYRg==", Nothing), Company)})
            End If

            If Not String.IsNullOrEmpty(Reseller) Then
                swclvLicenseInfos.Items.Add(New ListViewItem With {.Content = New ItemInfosValues(Library.Translate("puyUmBf8VDo1sOToxNN8yQ==", Nothing), Reseller)}) ' Reseller
            End If

            ' CInt throws on a non-numeric type, and the catch then skips the serial, MAC and icon
            ' steps. Types other than 1 to 4 add no term row.
            Select Case CInt(_LicenceType)
                Case 1 ' License with runtime
                    ' For example, Editor "X" and Until "2030" give the value "X to 2030".
                    swclvLicenseInfos.Items.Add(New ListViewItem With {.Content = New ItemInfosValues(Library.Translate("x0iTUwZiLCWDuxPd1i/0qA==", Nothing), Editor & " to " & Until)})
                Case 2 ' License 30 days per year and by tools
                    Until = "TleVUazTSyLsbXzH4h0z5A==" + Until
                    swclvLicenseInfos.Items.Add(New ListViewItem With {.Content = New ItemInfosValues(Library.Translate("x0iTUwZiLCWDuxPd1i/0qA==", Nothing), Until)})
                Case 3, 4 ' Service package 
                    swclvLicenseInfos.Items.Add(New ListViewItem With {.Content = New ItemInfosValues(Library.Translate("itgc5/YlcKa5yuBxk2myGA==", Nothing), Until)}) ' Service until
            End Select

            ' Only trimmed lengths of 16, 24 or 26, or the auto customer label, add the serial
            ' row, so a 20-character serial is left out. Or evaluates every operand, so Serial
            ' must not be Nothing here.
            If (Serial.Trim.Length = 16) Or (Serial.Trim.Length = 24) Or (Serial.Trim.Length = 26) Or (Serial = Library.Translate("JfaCp0jfqy17+3b9AQcF+g==", Nothing)) Then
                swclvLicenseInfos.Items.Add(New ListViewItem With {.Content = New ItemInfosValues(Library.Translate("2GE4tNrz4z52cjnf4/R5fg==", Nothing), Serial)}) ' Serial number
            End If


            ' The MAC row is always added once the earlier steps succeed.
            swclvLicenseInfos.Items.Add(New ListViewItem With {.Content = New ItemInfosValues(Library.Translate("unLlgCFDPET9DpbnS/8IrQ==", Nothing), MacAddress)}) ' MacAddress

            ' NoEvaluate and any other value match no case and leave swciKey.Source unchanged.
            Select Case Validity
                Case Service.ValidityType.Valid, Service.ValidityType.Evaluation, Service.ValidityType.EvaluationButOldCustomer
                    swciKey.Source = New Windows.Media.Imaging.BitmapImage(New Uri("/Resources/OK2.png", UriKind.RelativeOrAbsolute))
                Case Service.ValidityType.Warning
                    swciKey.Source = New Windows.Media.Imaging.BitmapImage(New Uri("/Resources/Warning4.png", UriKind.RelativeOrAbsolute))
                Case Service.ValidityType.Failure
                    swciKey.Source = New Windows.Media.Imaging.BitmapImage(New Uri("/Resources/not4.png", UriKind.RelativeOrAbsolute))
            End Select

        Catch ex As Exception
            Library.WriteLog(ex.ToString(), LogLevel.Info)
        End Try
    End Sub

    ''' <summary>
    ''' Runs after layout, so ActualWidth and ActualHeight hold rendered sizes. For example, parent
    ''' Left 100, parent Width 800 and dialog width 400 give Left = 100 + (800 - 400) / 2 = 300. A
    ''' null parentForm throws here and is only logged, leaving the position and visibility steps
    ''' undone.
    ''' </summary>
    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Try
            Library.TranslateWindow(Me, Nothing)
            Left = parentForm.Left + ((parentForm.Width - Me.ActualWidth) / 2)
            Top = parentForm.Top + ((parentForm.Height - Me.ActualHeight) / 2)

            swctbLicence.Visibility = Visibility.Hidden
            swctbLicenceLabel.Visibility = Visibility.Hidden

        Catch ex As Exception
            Library.WriteLog(ex.ToString(), LogLevel.Info)
        End Try
    End Sub
    Private Sub swcbClose_Click(sender As Object, e As RoutedEventArgs) Handles swcbClose.Click
        Close()
    End Sub


    Private Sub LicenseWindow_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing

    End Sub

    ''' <summary>
    ''' Escape closes the dialog through the same handler as the Close button; that handler ignores
    ''' its arguments, so Nothing is passed.
    ''' </summary>
    Private Sub Window_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.Key
            Case Key.Escape
                swcbClose_Click(swcbClose, Nothing)
        End Select
    End Sub


    ''' <summary>
    ''' Lets the user drag the window by any area that does not handle the click itself; exceptions
    ''' from DragMove are discarded.
    ''' </summary>
    Private Sub Window_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs) Handles Me.MouseLeftButtonDown
        Try
            Me.DragMove()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Both evaluation variants share one label. Values with no case, or an exception while
    ''' translating, fall through to the literal "NA".
    ''' </summary>
    Public Function GetValidityName(Validity As Service.ValidityType) As String
        Try
            Select Case Validity
                Case Service.ValidityType.EvaluationButOldCustomer, Service.ValidityType.Evaluation
                    Return Library.Translate("9/NsI7UJFLGE1734g3hQcg==", Nothing) ' Evaluation
                Case Service.ValidityType.Failure
                    Return Library.Translate("OEhoS1DEBRtv+dsAVWx6iA==", Nothing) ' Invalid
                Case Service.ValidityType.Valid
                    Return Library.Translate("tNiGylpXsg8jX/AI9syZr2dLIx4FCTRb", Nothing) ' Valid
                Case Service.ValidityType.Warning
                    Return Library.Translate("vy8ugweW1Mm4WuNvkMu4mQ==", Nothing) ' Warning
                Case Service.ValidityType.NoEvaluate
                    Return Library.Translate("L5kQjNOw6Owal8EPJe+nRw==", Nothing) ' Not provided
            End Select
        Catch ex As Exception
            Library.WriteLog(ex.ToString(), LogLevel.Info)
        End Try
        Return "NA"
    End Function

    ''' <summary>
    ''' Describes one tool. GetTools sets only Name, Path, Description and Version, so the other
    ''' fields stay Nothing.
    ''' </summary>
    Public Structure InfoExecutable
        Dim Name As String
        Dim Description As String
        Dim Path As String
        Dim TypeDoc As String
        Dim Version As String
        Dim VersionSWmini As String
        Dim Count As String
        Dim LastUse As String
    End Structure

    ''' <summary>
    ''' _Tools is a ¤-separated list matched without regard to case. Each value name in the key is a
    ''' file name and its data is a folder, and the two are joined into a full path: data C:\Tools
    ''' and name Run.exe give C:\Tools\Run.exe. An entry is kept only if the list contains its name
    ''' or the translated token, the path contains the editor name, and the file exists. Errors are
    ''' logged and the entries found so far are returned.
    ''' </summary>
    Public Function GetTools(_Editor As String, _Tools As String) As List(Of InfoExecutable)
        Dim _lpCommand As New List(Of InfoExecutable)

        ' One variable is reused for every entry. Because InfoExecutable is a structure, Add
        ' stores a copy, so later writes do not change entries already in the list.
        Dim _Command As New InfoExecutable
        Try
            Using _App As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey((String.Format("SOFTWARE\\{0}\\Tools\\{1}", _Editor, "3.0")), False)
                ' A missing key yields an empty list, not Nothing.
                If _App Is Nothing Then Return _lpCommand
                Dim _value() As String = _Tools.ToUpper.Split("¤"c)
                For Each _element As String In _App.GetValueNames()
                    ' Values with this suffix are never listed as tools.
                    If _element.EndsWith("_New_Version2") Then Continue For
                    Dim _Path As String = IO.Path.Combine(CStr(_App.GetValue(_element)), _element)
                    If _value.Contains(Library.Translate("TKOa9jPD0fcgY4pZU34ZKg==", Nothing).ToUpper()) Or _value.Contains(_element.ToUpper()) Then
                        If _Path.ToUpper.Contains(_Editor.ToUpper()) Then
                            _Command.Name = IO.Path.GetFileNameWithoutExtension(_element)
                            _Command.Path = _Path
                            If IO.File.Exists(_Path) Then
                                Dim _versionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(_Path)
                                _Command.Description = _versionInfo.FileDescription
                                _Command.Version = _versionInfo.FileVersion
                                _lpCommand.Add(_Command)
                            End If
                        End If
                    End If
                Next
            End Using
        Catch ex As Exception
            Library.WriteLog(ex.ToString(), LogLevel.Info)
        End Try
        Return _lpCommand
    End Function

    ''' <summary>
    ''' Shows again the raw license text and its label that Window_Loaded hid.
    ''' </summary>
    Private Sub swctbLicenceLabel_MouseUp(sender As Object, e As MouseButtonEventArgs)
        Me.swctbLicence.Visibility = Windows.Visibility.Visible
        Me.swctbLicenceLabel.Visibility = Windows.Visibility.Visible
    End Sub

End Class
End Namespace
