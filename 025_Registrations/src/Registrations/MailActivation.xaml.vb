' A dialog that offers two ways to deliver an activation request: send a confirmation mail
' directly, or save the request as an .swm file for the user to send by hand. Loaded translates
' the dialog's texts, and the two radio buttons switch the action button's caption. The validate
' handler builds one MailActivator from the suite name, version and address. It then either sends
' the mail, falling back to saving on any error, or saves directly. The caller must set
' LicenceInfo, Mailactivation and validationMail first, because both paths read them.
Imports System.Diagnostics
Imports System.IO
Imports System.Windows
Imports System.Windows.Input
Imports Microsoft.Win32
Imports Registrations.Net

Namespace Registrations
Partial Public Class MailActivation


    Public Property LicenceInfo As LicenceInfo

    Public Property MainWindow As MainWindow

    ''' <summary>
    ''' Mail address shown in the info text and passed to the activator and the clipboard message.
    ''' </summary>
    Public Property Mailactivation As String
    Public Property validationMail As validationMailForm


    Private Sub MailActivation_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        RG_GLOBAL.Library.TranslateWindow(Me, Nothing)
        swwMail.sendMailRadioBtn.Content = RG_GLOBAL.Library.Translate("MailDataCheckTitle", Nothing)
        swwMail.saveRequestRadioBtn.Content = RG_GLOBAL.Library.Translate("MailDataCheckInfo", Nothing)
        ' The designed info text is a format string whose {0} placeholder receives the address.
        infoTxt.Text = String.Format(infoTxt.Text, Mailactivation)
        If validateBtn IsNot Nothing Then validateBtn.Content = RG_GLOBAL.Library.Translate("sendConfirmationMailCB", Nothing)
    End Sub

    Private Sub sendMailRadioBtn_Checked(sender As Object, e As RoutedEventArgs) Handles sendMailRadioBtn.Checked
        If validateBtn IsNot Nothing Then validateBtn.Content = RG_GLOBAL.Library.Translate("sendConfirmationMailCB", Nothing)
    End Sub

    Private Sub saveRequestRadioBtn_Checked(sender As Object, e As RoutedEventArgs) Handles saveRequestRadioBtn.Checked
        If validateBtn IsNot Nothing Then validateBtn.Content = RG_GLOBAL.Library.Translate("saveMailCB", Nothing)
    End Sub

    ''' <summary>
    ''' DragMove throws if the left button is no longer pressed, so that exception is swallowed and
    ''' the click does nothing.
    ''' </summary>
    Private Sub MailActivation_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs) Handles Me.MouseLeftButtonDown
        Try
            DragMove()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub validateBtn_Click(sender As Object, e As RoutedEventArgs) Handles validateBtn.Click
        Try
            ' Without licence info, nothing is sent or saved and the dialog stays open.
            If LicenceInfo Is Nothing Then Return
            Dim mailActivator As New MailActivator(RG_GLOBAL.SUITE_NAME, RG_GLOBAL.SUITE_VERSION, Mailactivation, SendMailMode.Standard)
            If sendMailRadioBtn.IsChecked Then
                ' The main window drops Topmost for the send and regains it in Finally, whether
                ' sending succeeded or fell back to saving.
                If MainWindow IsNot Nothing Then MainWindow.Topmost = False
                Try
                    ' The dialog closes before sending, so the caller sees True even if the mail
                    ' later fails.
                    Me.DialogResult = True
                    Me.Close()
                    Dim mailTitle As String = RG_GLOBAL.Library.Translate("sendConfirmationMailTitle", Nothing)
                    Dim mailContent As String = RG_GLOBAL.Library.Translate("sendConfirmationMailContent", Nothing)
                    mailActivator.ActivateMail(LicenceInfo, validationMail, mailTitle, mailContent)
                Catch
                    ' Any failure while sending falls back to writing the request file.
                    SaveFile(mailActivator)
                Finally
                    If MainWindow IsNot Nothing Then MainWindow.Topmost = True
                End Try
            ElseIf saveRequestRadioBtn.IsChecked Then
                SaveFile(mailActivator)
            End If
        Catch ex As Exception
            ' Errors are only logged, at Info level.
            RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
        End Try
    End Sub

    Private Sub SaveFile(mailActivator As MailActivator)
        Try
            ' Wrapped in Try because the send path may already have closed the window, and closing
            ' again can throw.
            Me.DialogResult = True
            Me.Close()
        Catch ex As Exception
        End Try

        ' save the file and show where to
        Dim sfd As New SaveFileDialog
        sfd.FileName = "AutoSendMail.swm"
        sfd.DefaultExt = ".swm"
        sfd.Filter = "SWM|*.swm"
        Dim result As Boolean? = sfd.ShowDialog()
        ' A Nothing result from ShowDialog counts as not chosen.
        If result Then
            Dim filename As String = sfd.FileName
            ' The activator writes a temporary file, which then replaces any file at the chosen
            ' path.
            Dim tempFile As String = mailActivator.CreateFile(LicenceInfo, validationMail, "AutoSendMail.swm")
            If File.Exists(filename) Then File.Delete(filename)
            File.Copy(tempFile, filename)
        End If
        ' The clipboard text and message appear even if the save dialog was cancelled.
        Clipboard.SetText(RG_GLOBAL.Library.Translate("MailActivationMSg", Nothing) + vbCrLf + Mailactivation)
        MessageBox.Show(RG_GLOBAL.Library.Translate("MailActivationModeSaveDialog", {Mailactivation}), "Info", MessageBoxButton.OK, MessageBoxImage.Information)
        Dim p As New System.Diagnostics.Process()
        ' Starts the chosen file's folder with the file name as argument, so the user can locate
        ' the saved request.
        Process.Start(Path.GetDirectoryName(sfd.FileName), "AutoSendMail.swm")
    End Sub

    Private Sub cancelBtn_Click(sender As Object, e As RoutedEventArgs) Handles cancelBtn.Click
        ' Cancel reports False to the caller without touching the activator.
        Me.DialogResult = False
        Me.Close()
    End Sub
End Class
End Namespace
