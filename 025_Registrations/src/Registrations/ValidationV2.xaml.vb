' Collects a user's contact details for a product registration, pre-fills them from saved settings
' and hands a validated record back to the caller. The constructor loads translations, builds the
' country list and restores earlier input; OK (button or Enter) runs validateFormat and, on
' success, fills the public validationMail field and closes with DialogResult True. The text "no
' value", the default GetSetting returns when nothing was saved, marks a field as empty
' throughout. Closing the window by any route saves the current input, so it comes back next time.
' The zip code is shown, checked and sent only when Canada or USA is chosen.
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports RG_GLOBAL
Imports Registrations.Net.ServiceFTP

Namespace Registrations
Public Class welvaVanForm
    Inherits Window

    Private serial As String
    Private productNameSerial As String
    Private translatedCanadaWord As String
    Private translatedUsaWord As String

    Public validationMail As Net.validationMailForm

    ''' <summary>
    ''' ComboBoxSpecialField must run before the country is restored and before any selection
    ''' change, because it sets translatedCanadaWord and translatedUsaWord, which the zip code logic
    ''' compares against. On first use every GetSetting call returns "no value", so the text boxes
    ''' show that text and validateFormat flags them until the user replaces it.
    ''' </summary>
    Sub New(ByVal serialNumber As String, ByVal email As String, ByVal productName As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        setTranslation()

        Me.serial = serialNumber
        productNameSerial = productName

        Me.ComboBoxSpecialField()

        Me.firstnameTxtBox.Text = Library.GetSetting("Registrations", "ValidationForm", "firstname", "no value", False)
        Me.lastnameTxtBox.Text = Library.GetSetting("Registrations", "ValidationForm", "lastname", "no value", False)
        Me.emailTxtBox.Text = Library.GetSetting("Registrations", "ValidationForm", "email", "no value", False)
        Me.phoneTxtBox.Text = Library.GetSetting("Registrations", "ValidationForm", "phone", "no value", False)
        Me.companyTxtBox.Text = Library.GetSetting("Registrations", "ValidationForm", "company", "no value", False)
        Me.zipCodeTxtBox.Text = Library.GetSetting("Registrations", "ValidationForm", "zipCode", "no value", False)

        ' A non-blank email passed in by the caller takes precedence over the saved one; an empty
        ' or whitespace argument keeps the saved value.
        If Not String.IsNullOrWhiteSpace(email) Then Me.emailTxtBox.Text = email

        Dim selecetdItem = Library.GetSetting("Registrations", "ValidationForm", "country", "no value", False)

        If (Not String.IsNullOrWhiteSpace(selecetdItem)) Then
            Me.countryComboBox.Text = selecetdItem
        End If

    End Sub

    Private Sub setTranslation()
        'base label
        Me.tbTitle.Text = Library.Translate("validation.lblSubTitle", Nothing)


        Me.firstname.Content = Library.Translate("validation.lblFirstname", Nothing)
        Me.lastname.Content = Library.Translate("validation.lblLastname", Nothing)
        Me.email.Content = Library.Translate("validation.lblEmail", Nothing)
        Me.phone.Content = Library.Translate("validation.lblPhone", Nothing)
        Me.company.Content = Library.Translate("validation.lblCompany", Nothing)
        Me.country.Content = Library.Translate("validation.lblCountry", Nothing)
        Me.zipCode.Content = Library.Translate("validation.lblZipCode", Nothing)

        Me.tbrPrivacy.Text = Library.Translate("validation.lblDataPrivacyValidation", Nothing)
        Me.hlrPrivacy.Text = Library.Translate("validation.lblDataPrivacyLink", Nothing)

        Me.sendBtn.Content = Library.Translate("validation.btnOK", Nothing)
        Me.cancelBtn.Content = Library.Translate("validation.btnCancel", Nothing)
        Me.tbrWarning.Text = Library.Translate("validation.lblWarningValidationValue", Nothing)

    End Sub

    ''' <summary>
    ''' Runs from the OK button and from Enter in any text box. The country string is computed
    ''' before the validity check, but it is only used when the form is valid.
    ''' </summary>
    Private Sub okBtn_Click()
        Dim isValid = validateFormat()
        Dim selectedCountry = getCountryStringForServer()

        If isValid Then

            ' The zip code is sent only when the selected item equals the translated Canada or USA
            ' word; for any other country the server gets "no value" even if the hidden zip box
            ' still has text.
            validationMail = New Net.validationMailForm With {
                .firstname = Me.firstnameTxtBox.Text,
                .lastname = Me.lastnameTxtBox.Text,
                .email = Me.emailTxtBox.Text,
                .phone = Me.phoneTxtBox.Text,
                .company = Me.companyTxtBox.Text,
                .country = selectedCountry,
                .serial = Me.serial,
                .zipCode = If(Me.countryComboBox.SelectedItem IsNot Nothing AndAlso
                              (Me.countryComboBox.SelectedItem.ToString.Equals(translatedCanadaWord) Or
                               Me.countryComboBox.SelectedItem.ToString.Equals(translatedUsaWord)),
                              Me.zipCodeTxtBox.Text, "no value"),
                .productName = productNameSerial
            }
            ' validationMail is left Nothing on cancel, so code that shows this dialog should read
            ' it only when the result is True.
            Me.DialogResult = True
            Me.Close()
        Else
            ' The warning is made visible here and nothing on this form hides it again, so it
            ' stays shown after later successful checks.
            Me.fieldEmpty.Visibility = Visibility.Visible
        End If
    End Sub

    ''' <summary>
    ''' Maps the translated country shown in the combo box to a fixed English label for the server,
    ''' so the result does not depend on the UI language. It uses positions in the translated list,
    ''' which must keep the order of the literal and hold at least ten comma-separated entries, or
    ''' the indexing throws. Example: if the translation gives "Australie, Belgique, ..." and the
    ''' combo text is "Australie", entry 0 after Trim matches and the result is "recognition
    ''' Australia". Any text that matches no entry, including "Recognition not done", returns "no
    ''' value".
    ''' </summary>
    Private Function getCountryStringForServer() As String

        Dim countriesArray As String() = Library.Translate("Australia,België/Belgique/Belgien,Canada,Danmark,Deutschland,España,France,Italia,Nederland,USA", Nothing).Split(","c)

        Dim selectedCountry As String = "no value"
        Dim countrySelectedValue As String = countryComboBox.Text

        If countrySelectedValue = countriesArray(0).Trim Then
            selectedCountry = "recognition Australia"
        ElseIf countrySelectedValue = countriesArray(1).Trim Then
            selectedCountry = "Recognition Belgium"
        ElseIf countrySelectedValue = countriesArray(2).Trim Then
            selectedCountry = "Recognition Canada"
        ElseIf countrySelectedValue = countriesArray(3).Trim Then
            selectedCountry = "Recognition Denmark"
        ElseIf countrySelectedValue = countriesArray(4).Trim Then
            selectedCountry = "Recognition Germany"
        ElseIf countrySelectedValue = countriesArray(5).Trim Then
            selectedCountry = "Recognition Spain"
        ElseIf countrySelectedValue = countriesArray(6).Trim Then
            selectedCountry = "Recognition France"
        ElseIf countrySelectedValue = countriesArray(7).Trim Then
            ' For Italy the label depends on the current UI language: "it" gives "Recognition
            ' Italy", "fr" gives "Recognition Italy French", and any other language leaves "no
            ' value".
            Dim ci = Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName
            If ci.StartsWith("it") Then
                selectedCountry = "Recognition Italy"
            End If
            If ci.StartsWith("fr") Then
                selectedCountry = "Recognition Italy French"
            End If
        ElseIf countrySelectedValue = countriesArray(8).Trim Then
            selectedCountry = "Recognition Netherlands"

        ElseIf countrySelectedValue = countriesArray(9).Trim Then
            selectedCountry = "Recognition USA"
        End If

        Return selectedCountry
    End Function

    ''' <summary>
    ''' Checks every field in turn without stopping at the first failure, so one click colours all
    ''' problem fields at once. A failing field gets a red label and the error background; a passing
    ''' field gets its normal colours back, which clears marks left by an earlier attempt. The
    ''' result is False if any check failed.
    ''' </summary>
    Private Function validateFormat() As Boolean
        'validate format
        Dim backgroundConverter = ColorConverter.ConvertFromString("#CCE4FC")
        ' Color is a structure, so the Nothing branch yields the default all-zero Color rather
        ' than a null reference.
        Dim backgroundColor = If(backgroundConverter Is Nothing, Nothing, DirectCast(backgroundConverter, Color))
        Dim errorBackgroundConverter = ColorConverter.ConvertFromString("#FFF371D5")
        Dim errorBackgroundColor = If(errorBackgroundConverter Is Nothing, Nothing, DirectCast(errorBackgroundConverter, Color))

        Dim isValid = True
        'firstname
        If Me.firstnameTxtBox.Text.Equals("no value") OrElse String.IsNullOrWhiteSpace(Me.firstnameTxtBox.Text) Then
            isValid = False
            Me.firstname.Foreground = New SolidColorBrush(Colors.Red)
            Me.firstnameTxtBox.Background = New SolidColorBrush(errorBackgroundColor)
        Else
            Me.firstname.Foreground = New SolidColorBrush(backgroundColor)
            Me.firstnameTxtBox.Background = New SolidColorBrush(Colors.White)
        End If

        'lastname
        If Me.lastnameTxtBox.Text.Equals("no value") OrElse String.IsNullOrWhiteSpace(Me.lastnameTxtBox.Text) Then
            isValid = False
            Me.lastname.Foreground = New SolidColorBrush(Colors.Red)
            Me.lastnameTxtBox.Background = New SolidColorBrush(errorBackgroundColor)
        Else
            Me.lastname.Foreground = New SolidColorBrush(backgroundColor)
            Me.lastnameTxtBox.Background = New SolidColorBrush(Colors.White)
        End If

        'email
        If Me.emailTxtBox.Text.Equals("no value") Then
            isValid = False
            Me.email.Foreground = New SolidColorBrush(Colors.Red)
            Me.emailTxtBox.Background = New SolidColorBrush(errorBackgroundColor)
        ElseIf Not isValidEmail() Then
            isValid = False
            Me.email.Foreground = New SolidColorBrush(Colors.Red)
            Me.emailTxtBox.Background = New SolidColorBrush(errorBackgroundColor)
        Else
            Me.email.Foreground = New SolidColorBrush(backgroundColor)
            Me.emailTxtBox.Background = New SolidColorBrush(Colors.White)
        End If

        'phone
        If Me.phoneTxtBox.Text.Equals("no value") Then
            isValid = False
            Me.phone.Foreground = New SolidColorBrush(Colors.Red)
            Me.phoneTxtBox.Background = New SolidColorBrush(errorBackgroundColor)
        ElseIf Not isValidPhone() Then
            isValid = False
            Me.phone.Foreground = New SolidColorBrush(Colors.Red)
            Me.phoneTxtBox.Background = New SolidColorBrush(errorBackgroundColor)
        Else
            Me.phone.Foreground = New SolidColorBrush(backgroundColor)
            Me.phoneTxtBox.Background = New SolidColorBrush(Colors.White)
        End If

        'company
        If Me.companyTxtBox.Text.Equals("no value") OrElse String.IsNullOrWhiteSpace(Me.companyTxtBox.Text) Then
            isValid = False
            Me.company.Foreground = New SolidColorBrush(Colors.Red)
            Me.companyTxtBox.Background = New SolidColorBrush(errorBackgroundColor)
        Else
            Me.company.Foreground = New SolidColorBrush(backgroundColor)
            Me.companyTxtBox.Background = New SolidColorBrush(Colors.White)
        End If

        'country
        If Me.countryComboBox.Text.Equals("no value") Then
            isValid = False
            Me.country.Foreground = New SolidColorBrush(Colors.Red)
            Me.countryComboBox.Background = New SolidColorBrush(errorBackgroundColor)
        Else
            Me.country.Foreground = New SolidColorBrush(backgroundColor)
            Me.countryComboBox.Background = New SolidColorBrush(Colors.White)
        End If



        'zipCode
        If (Not Me.countryComboBox.Text.Equals("no value")) AndAlso Me.countryComboBox.SelectedItem IsNot Nothing AndAlso
            (Me.countryComboBox.SelectedItem.ToString.Equals(translatedCanadaWord) Or
             Me.countryComboBox.SelectedItem.ToString.Equals(translatedUsaWord)) Then
            ' The zip code check applies only for Canada or USA; for other countries the zip box
            ' keeps whatever colours it had.
            If Me.zipCodeTxtBox.Text.Equals("no value") OrElse String.IsNullOrWhiteSpace(Me.zipCodeTxtBox.Text) Then
                isValid = False
                Me.zipCode.Foreground = New SolidColorBrush(Colors.Red)
                Me.zipCodeTxtBox.Background = New SolidColorBrush(errorBackgroundColor)
            Else
                Me.zipCode.Foreground = New SolidColorBrush(backgroundColor)
                Me.zipCodeTxtBox.Background = New SolidColorBrush(Colors.White)
            End If
        End If
        Return isValid
    End Function

    ''' <summary>
    ''' Fills the country combo from one translated, comma-separated list and picks a starting entry
    ''' from the current UI language. The Canada and USA words (and the other country words used for
    ''' the initial choice) are read by position before Array.Sort, because sorting reorders
    ''' tempArray and the positions would then point at the wrong countries. Entries are trimmed
    ''' both when captured and when added, so a translation like "Canada, USA" with spaces still
    ''' compares equal to SelectedItem.ToString later.
    ''' </summary>
    Private Sub ComboBoxSpecialField()
        Dim cbxList As String = Library.Translate("Australia,België/Belgique/Belgien,Canada,Danmark,Deutschland,España,France,Italia,Nederland,USA", Nothing)
        'clear the combobox
        Me.countryComboBox.Items.Clear()

        Dim tempArray As String() = cbxList.Split(","c)

        Dim translatedAusWord As String = tempArray(0).Trim
        Dim translatedBelgiumWord As String = tempArray(1).Trim
        Dim translatedGermanyWord = tempArray(4).Trim
        Dim translatedDenmarkWord As String = tempArray(3).Trim
        translatedCanadaWord = tempArray(2).Trim
        Dim translatedSpainWord As String = tempArray(5).Trim
        Dim translatedFranceWord As String = tempArray(6).Trim
        translatedUsaWord = tempArray(9).Trim
        Dim translatedItalyWord As String = tempArray(7).Trim
        Dim translatedNLWord As String = tempArray(8).Trim


        Array.Sort(tempArray)

        'fill the combobox
        For Each item As String In tempArray
            Me.countryComboBox.Items.Add(item.Trim)
        Next
        ' The "Recognition not done" entry is added after sorting, so it always comes last in the
        ' list.
        Me.countryComboBox.Items.Add(Library.Translate("Recognition not done", Nothing))


        ' TwoLetterISOLanguageName gives codes such as "fr" or "da"; a language that matches no
        ' branch falls through to the "Recognition not done" entry.
        Dim ci = Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName
        If (ci = "fr") Then
            Me.countryComboBox.SelectedValue = translatedAusWord
        ElseIf (ci = "no") Then
            Me.countryComboBox.SelectedValue = translatedBelgiumWord
        ElseIf (ci = "Recognition Netherlands") Then
            Me.countryComboBox.SelectedValue = translatedItalyWord
        ElseIf (ci = "Recognition USA") Then
            Me.countryComboBox.SelectedValue = translatedNLWord
        ElseIf (ci = "it") Then
            Me.countryComboBox.SelectedValue = translatedCanadaWord
        ElseIf (ci = "en-CA" Or ci = "fr-CA") Then
            Me.countryComboBox.SelectedValue = translatedGermanyWord
        ElseIf (ci = "es") Then
            Me.countryComboBox.SelectedValue = translatedSpainWord
        ElseIf (ci = "fr-FR") Then
            Me.countryComboBox.SelectedValue = translatedFranceWord
        ElseIf (ci = "Recognition Italy French" Or ci = "Recognition Italy") Then
            Me.countryComboBox.SelectedValue = translatedUsaWord
        ElseIf (ci = "da") Then
            Me.countryComboBox.SelectedValue = translatedDenmarkWord
        Else
            Me.countryComboBox.SelectedValue = Library.Translate("Recognition not done", Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Closing here also triggers welvaVanForm_Closing, so a cancelled form still saves its field
    ''' contents.
    ''' </summary>
    Private Sub cancelBtn_Click(sender As Object, e As RoutedEventArgs)
        Me.DialogResult = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the title text block starts a window drag, because this handler is attached to tbTitle
    ''' alone.
    ''' </summary>
    Private Sub Form_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs) Handles tbTitle.MouseLeftButtonDown
        Try
            Me.DragMove()
        Catch ex As Exception
            'avoid Drag on other element
        End Try
    End Sub

    ''' <summary>
    ''' Uses Hidden rather than Collapsed, so the zip label and box keep their layout space when not
    ''' needed.
    ''' </summary>
    Private Sub countryComboBox_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles countryComboBox.SelectionChanged
        If Me.countryComboBox.SelectedItem IsNot Nothing AndAlso
           (Not Me.countryComboBox.SelectedItem.ToString.Equals("no value")) AndAlso
           (Me.countryComboBox.SelectedItem.ToString.Equals(translatedCanadaWord) Or
            Me.countryComboBox.SelectedItem.ToString.Equals(translatedUsaWord)) Then
            Me.zipCode.Visibility = Visibility.Visible
            Me.zipCodeTxtBox.Visibility = Visibility.Visible
        Else
            Me.zipCode.Visibility = Visibility.Hidden
            Me.zipCodeTxtBox.Visibility = Visibility.Hidden
        End If
    End Sub

    ''' <summary>
    ''' Matches the whole text of phoneTxtBox against the pattern in phoneReg; the result is exactly
    ''' IsMatch, so an empty string passes only if the pattern allows it.
    ''' </summary>
    Private Function isValidPhone() As Boolean
        Dim phoneReg = "validation phone regex"
        Dim phoneRegex = New Regex(phoneReg)
        If (phoneRegex.IsMatch(phoneTxtBox.Text)) Then
            Return True
        Else
            Return False
        End If
    End Function


    Private Function isValidEmail() As Boolean
        Dim isValid As Boolean = True
        Dim emailText = Me.emailTxtBox.Text

        'validation format
        Dim emailRegex = New Regex("validation email regex")

        If Not emailRegex.IsMatch(emailText) Then
            isValid = False
        Else
            'existing email
            Dim emailList = GetEmailInvalid(SUITE_NAME)
            For Each item As String In emailList
                If emailText.Contains(String.Format("{0}", item)) Then
                    isValid = False
                    Exit For
                End If
            Next
        End If
        Return isValid
    End Function

    ''' <summary>
    ''' Opens the page for the serial update site. If GetWebSiteLink throws, or returns an empty
    ''' sequence (First throws, and the exception is caught), or its first entry is empty, the
    ''' built-in default address is opened instead.
    ''' </summary>
    Private Sub Button_Click(sender As Object, e As RoutedEventArgs)
        Dim theLink = "https://www.shop.example/"
        Try
            Dim retrievelink = GetWebSiteLink(e_SiteWebLink.WelvaVanSerialUpdateWebSite, SUITE_NAME).First
            If retrievelink <> String.Empty Then
                theLink = retrievelink
            End If
        Catch ex As Exception
        End Try

        Process.Start(theLink)
    End Sub

    ''' <summary>
    ''' Enter in any of these text boxes submits exactly as the OK button does, running the same
    ''' validation.
    ''' </summary>
    Private Sub TextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles firstnameTxtBox.KeyDown, lastnameTxtBox.KeyDown, emailTxtBox.KeyDown, phoneTxtBox.KeyDown, companyTxtBox.KeyDown, zipCodeTxtBox.KeyDown
        If e.Key = Key.Enter Then
            okBtn_Click()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every close, whether from OK, Cancel or the window frame, and saves the raw field
    ''' text, so invalid input and "no value" are restored next time too. countryCode holds the
    ''' server label from getCountryStringForServer, not the displayed country name.
    ''' </summary>
    Private Sub welvaVanForm_Closing(sender As Object, e As CancelEventArgs) Handles swwEvaluate.Closing
        'save the settings for the next time
        Library.SaveSetting("Registrations", "ValidationForm", "firstname", Me.firstnameTxtBox.Text)
        Library.SaveSetting("Registrations", "ValidationForm", "lastname", Me.lastnameTxtBox.Text)
        Library.SaveSetting("Registrations", "ValidationForm", "email", Me.emailTxtBox.Text)
        Library.SaveSetting("Registrations", "ValidationForm", "phone", Me.phoneTxtBox.Text)
        Library.SaveSetting("Registrations", "ValidationForm", "company", Me.companyTxtBox.Text)
        Library.SaveSetting("Registrations", "ValidationForm", "country", Me.countryComboBox.Text)
        Library.SaveSetting("Registrations", "ValidationForm", "countryCode", getCountryStringForServer)
        Library.SaveSetting("Registrations", "ValidationForm", "zipCode", Me.zipCodeTxtBox.Text)
    End Sub
End Class
End Namespace
