' Lets the user choose where a property value comes from: fixed text, another property, a
' SolidWorks-calculated value picked from a fixed list, or a Windows property picked from
' translated labels. The constructor stores the shared Standard object, which every handler uses
' for logging, translation and settings. On load the form is translated, both lists are filled and
' the last entries are restored from XML settings. Each radio button enables only its own input.
' Apply and Cancel hide the form instead of closing it and record the outcome in Tag.
Imports myPDMStandard2013
Public Class frmProperty

#Region "Variables"

    ''' <summary>
    ''' Assigned only in the constructor and never replaced, so it must not be Nothing before the
    ''' form is shown.
    ''' </summary>
    Dim myPDMStandard As myPDMStandard2013.Standard

#End Region

#Region "Events Form"

    ''' <summary>
    ''' Fermeture du formulaire des propriétés
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frmProperty_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Hide does not raise FormClosing, so this message is logged only when the form is really
        ' closed, not after Apply or Cancel.
        myPDMStandard.myCAD_WriteInLog("Properties close", False, Nothing)

    End Sub

    ''' <summary>
    ''' Chargement du formulaire des propriétés
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frmProperties_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        ' Any exception from translation, list filling or settings is logged, and the form still
        ' opens with whatever was filled before the failure.
        Try

            myPDMStandard.myCAD_WriteInLog("Properties open", False, Nothing)

            'Traduction du formulaire
            myPDMStandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)

            ' These entries are fixed text, not translated, so a stored selection stays the same
            ' in every language.
            swfcbSolidWorks.Items.Add("SW-Material")
            swfcbSolidWorks.Items.Add("SW-Mass")
            swfcbSolidWorks.Items.Add("SW-Density")
            swfcbSolidWorks.Items.Add("SW-Volume")
            swfcbSolidWorks.Items.Add("SW-SurfaceArea")
            swfcbSolidWorks.Items.Add("SW-CenterofMassX")
            swfcbSolidWorks.Items.Add("SW-CenterofMassY")
            swfcbSolidWorks.Items.Add("SW-CenterofMassZ")
            swfcbSolidWorks.Items.Add("SW-Ix")
            swfcbSolidWorks.Items.Add("SW-Iy")
            swfcbSolidWorks.Items.Add("SW-Iz")
            swfcbSolidWorks.Items.Add("SW-Px")
            swfcbSolidWorks.Items.Add("SW-Py")
            swfcbSolidWorks.Items.Add("SW-Pz")
            swfcbSolidWorks.Items.Add("SW-Lxx")
            swfcbSolidWorks.Items.Add("SW-Lxy")
            swfcbSolidWorks.Items.Add("SW-Lxz")
            swfcbSolidWorks.Items.Add("SW-Lyx")
            swfcbSolidWorks.Items.Add("SW-Lyy")
            swfcbSolidWorks.Items.Add("SW-Lyz")
            swfcbSolidWorks.Items.Add("SW-Lzx")
            swfcbSolidWorks.Items.Add("SW-Lzy")
            swfcbSolidWorks.Items.Add("SW-Lzz")

            ' Unlike the SolidWorks list, these labels come from the translation table, so their
            ' text depends on the current language.
            swfcbWindows.Items.Add(myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg042"))
            swfcbWindows.Items.Add(myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg043"))
            swfcbWindows.Items.Add(myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg044"))
            swfcbWindows.Items.Add(myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg045"))
            swfcbWindows.Items.Add(myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg046"))
            swfcbWindows.Items.Add(myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg047"))
            swfcbWindows.Items.Add(myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg048"))
            swfcbWindows.Items.Add(myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg049"))
            swfcbWindows.Items.Add(myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg050"))
            swfcbWindows.Items.Add(myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg051"))
            swfcbWindows.Items.Add(myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg052"))

            ' Each call passes section "frmProperty", a key named after the control and its
            ' property, and the control's current text as the third argument. The lists are filled
            ' first so that a restored combo text can match an existing item.
            swftbValue.Text = myPDMStandard.mcmyCAD.GetXMLSetting("frmProperty", "swftbValue.Text", swftbValue.Text)
            swftbProperty.Text = myPDMStandard.mcmyCAD.GetXMLSetting("frmProperty", "swftbProperty.Text", swftbProperty.Text)
            swfcbSolidWorks.Text = myPDMStandard.mcmyCAD.GetXMLSetting("frmProperty", "swfcbSolidWorks.Text", swfcbSolidWorks.Text)
            swfcbWindows.Text = myPDMStandard.mcmyCAD.GetXMLSetting("frmProperty", "swfcbWindows.Text", swfcbWindows.Text)

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("frmProperties_Load", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Sélection d'une valeur fixe
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swfrbValue_CheckedChanged(sender As Object, e As System.EventArgs) Handles swfrbValue.CheckedChanged

        ' Leaves only the fixed-value text box editable. This handler does not test Checked, so it
        ' runs the same way when the button is unchecked; the three handlers below behave the same
        ' way.
        swftbValue.Enabled = True
        swftbProperty.Enabled = False
        swfcbSolidWorks.Enabled = False
        swfcbWindows.Enabled = False

    End Sub

    ''' <summary>
    ''' Sélection d'une autre valeur de propriété
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swfrbProperty_CheckedChanged(sender As Object, e As System.EventArgs) Handles swfrbProperty.CheckedChanged

        swftbValue.Enabled = False
        swftbProperty.Enabled = True
        swfcbSolidWorks.Enabled = False
        swfcbWindows.Enabled = False

    End Sub

    ''' <summary>
    ''' Sélectio de la valeur calculée par SolidWorks
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swfrbSolidWorks_CheckedChanged(sender As Object, e As System.EventArgs) Handles swfrbSolidWorks.CheckedChanged

        swftbValue.Enabled = False
        swftbProperty.Enabled = False
        swfcbSolidWorks.Enabled = True
        swfcbWindows.Enabled = False

    End Sub

    ''' <summary>
    ''' Sélection d'une valeur de propriété de Windows
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swfrbWindows_CheckedChanged(sender As Object, e As System.EventArgs) Handles swfrbWindows.CheckedChanged

        swftbValue.Enabled = False
        swftbProperty.Enabled = False
        swfcbSolidWorks.Enabled = False
        swfcbWindows.Enabled = True

    End Sub

    ''' <summary>
    ''' Validation de la valeur sélectionnée
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swfbApply_Click(sender As Object, e As System.EventArgs) Handles swfbApply.Click

        ' Tag set to Nothing marks a confirmed choice. Hiding keeps the form and its entered
        ' values alive after the dialog ends.
        Me.Tag = Nothing
        Me.Hide()

    End Sub

    ''' <summary>
    ''' Annulation
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swfbCancel_Click(sender As Object, e As System.EventArgs) Handles swfbCancel.Click

        ' Tag "Cancel" tells the Apply and Cancel outcomes apart once the hidden form is no longer
        ' visible.
        Me.Tag = "Cancel"
        Me.Hide()

    End Sub

#End Region

    ''' <summary>
    ''' Initialisation du formulaire
    ''' </summary>
    ''' <param name="_myPDMStandard"></param>
    Public Sub New(_myPDMStandard As myPDMStandard2013.Standard)
        MyBase.New
        InitializeComponent()

        ' Kept for the form's whole life, because Load, FormClosing and the error handling all use
        ' this object.
        myPDMStandard = _myPDMStandard

    End Sub

End Class
