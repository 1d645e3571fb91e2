' Lets the user pick which CAD document types (part, assembly, drawing, other extensions) and
' optional property filter apply to a selection, and whether files or folders are targeted. Load
' fills the property-type list, restores each control from saved XML settings under section
' "frmType", translates the form and calls EnableForm to set which controls are available. Apply
' writes the same keys back, calls InitialyseSelectTypeFiles and closes with OK. Cancel closes
' without saving. EnableForm is rerun whenever the files/folders choice or the property checkbox
' changes.
Imports telnoLia.Programme
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Imports myPDMStandard2013

Public Class frmType

    ''' <summary>
    ''' Kept only so it can be handed to frmSettings when the Options button opens that dialog.
    ''' </summary>
    Dim myCADselect As SelectFilesAndFolders

    Public Sub New(oForm As SelectFilesAndFolders)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une bibliothèque après l'appel à InitializeComponent().
        myCADselect = oForm
    End Sub


    ''' <summary>
    ''' Closes without writing any setting, so the next load shows the values from the last Apply;
    ''' DialogResult is not set to OK here.
    ''' </summary>
    Private Sub swfCancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each key is the control name plus property, and must match the key read in frmType_Load
    ''' exactly or the value is lost. Booleans are stored as "True"/"False" and the index as its
    ''' decimal text, e.g. "2".
    ''' </summary>
    Private Sub swfbApply_Click(sender As Object, e As EventArgs) Handles swfbApply.Click

        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbPart.Checked", swfcbPart.Checked.ToString, "2025", stApplicationName, "", "")
        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbAssembly.Checked", swfcbAssembly.Checked.ToString, "2025", stApplicationName, "", "")
        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbDrawing.Checked", swfcbDrawing.Checked.ToString, "2025", stApplicationName, "", "")

        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbProperty.Checked", swfcbProperty.Checked.ToString, "2025", stApplicationName, "", "")
        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcboProperty.SelectedIndex", swfcboProperty.SelectedIndex.ToString, "2025", stApplicationName, "", "")
        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swftbPropertyName.Text", swftbPropertyName.Text, "2025", stApplicationName, "", "")
        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swftbPropertyValue.Text", swftbPropertyValue.Text, "2025", stApplicationName, "", "")

        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbOther.Checked", swfcbOther.Checked.ToString, "2025", stApplicationName, "", "")
        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swftbOther.Text", swftbOther.Text, "2025", stApplicationName, "", "")

        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfrbFiles.Checked", swfrbFiles.Checked.ToString, "2025", stApplicationName, "", "")
        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfrbFolders.Checked", swfrbFolders.Checked.ToString, "2025", stApplicationName, "", "")

        ' Runs only after every setting has been written.
        InitialyseSelectTypeFiles()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Raised on every way out, whether Apply, Cancel or the window's close box, so each session
    ''' logs one close.
    ''' </summary>
    Private Sub frmType_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        myCADstandard.myCAD_WriteInLog("Close type property (SelectFilesAndFolders)", False, Nothing)

    End Sub

    Public Sub frmType_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load


        Try

            myCADstandard.myCAD_WriteInLog("Open type property (SelectFilesAndFolders)", False, Nothing)

            ' The list must be filled before SelectedIndex is restored further down; setting an
            ' index with no items would throw. Item order fixes the index meaning: 0 is text, 4 is
            ' decimal number.
            swfcboProperty.Items.Clear()
            swfcboProperty.Items.Add(myCADstandard.mcmyCAD.Traduction("msg32", "", "", "", "", ""))  'Text
            swfcboProperty.Items.Add(myCADstandard.mcmyCAD.Traduction("msg33", "", "", "", "", ""))  'Date
            swfcboProperty.Items.Add(myCADstandard.mcmyCAD.Traduction("msg34", "", "", "", "", ""))  'Choix multiples
            swfcboProperty.Items.Add(myCADstandard.mcmyCAD.Traduction("msg35", "", "", "", "", ""))  'Nombre (entier)
            swfcboProperty.Items.Add(myCADstandard.mcmyCAD.Traduction("msg66", "", "", "", "", ""))  'Nombre (decimal)


            ' GetXMLSetting's string result is converted to Boolean on assignment; the current
            ' designer value is passed as the default for a first run. A stored string that does
            ' not convert throws into the Catch, skipping translation, sizing and EnableForm.
            swfcbPart.Checked = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbPart.Checked", swfcbPart.Checked.ToString, "2025", stApplicationName, "")
            swfcbAssembly.Checked = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbAssembly.Checked", swfcbAssembly.Checked.ToString, "2025", stApplicationName, "")
            swfcbDrawing.Checked = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbDrawing.Checked", swfcbDrawing.Checked.ToString, "2025", stApplicationName, "")

            ' CheckedChanged fires only if this changes the value, so swftbOther's enabled state
            ' is updated here only when the saved value differs from the designer's.
            swfcbOther.Checked = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbOther.Checked", swfcbOther.Checked.ToString, "2025", stApplicationName, "")
            swftbOther.Text = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swftbOther.Text", swftbOther.Text, "2025", stApplicationName, "")

            ' Fixed defaults make files mode the choice on first run, whatever the designer set.
            swfrbFiles.Checked = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfrbFiles.Checked", "True", "2025", stApplicationName, "")
            swfrbFolders.Checked = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfrbFolders.Checked", "False", "2025", stApplicationName, "")

            swfcbProperty.Checked = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbProperty.Checked", swfcbProperty.Checked.ToString, "2025", stApplicationName, "")
            ' The default is the index after Items.Clear, which is -1, so with no saved value
            ' nothing is selected.
            swfcboProperty.SelectedIndex = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcboProperty.SelectedIndex", swfcboProperty.SelectedIndex.ToString, "2025", stApplicationName, "")
            swftbPropertyName.Text = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swftbPropertyName.Text", swftbPropertyName.Text, "2025", stApplicationName, "")
            swftbPropertyValue.Text = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swftbPropertyValue.Text", swftbPropertyValue.Text, "2025", stApplicationName, "")


            myCADstandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)

            ' The fixed size is applied on every load.
            Me.Width = 460
            Me.Height = 405

            EnableForm()

        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)

        End Try
    End Sub

    Private Sub swfcbProperty_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbProperty.CheckedChanged
        EnableForm()
    End Sub

    ''' <summary>
    ''' The pen and brush are created and disposed on every repaint of the panel.
    ''' </summary>
    Private Sub swfpDown_Paint(sender As Object, e As PaintEventArgs) Handles swfpDown.Paint

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        Dim Left As Integer = swfbApply.Left - 20
        Dim wit As Integer = swfbCancel.Left - swfbApply.Left + swfbCancel.Width
        Dim ly As Integer = 30
        Dim myPen As New Pen(Color.LightGray, 1)
        Dim myLineGradientColor As New Drawing2D.LinearGradientBrush(
            New Rectangle(Left, ly - 1, wit + 30, 38),
            Color.FromKnownColor(KnownColor.ControlLightLight),
            Color.FromKnownColor(KnownColor.Control),
            Drawing2D.LinearGradientMode.Vertical)
        myCADstandard.mcDisplay.LinearGradient(swfpDown,
                                               Color.FromKnownColor(KnownColor.Control),
                                               Color.FromKnownColor(KnownColor.ControlLightLight),
                                               Drawing2D.LinearGradientMode.Vertical,
                                               swfpDown.DisplayRectangle)
        myLineGradientColor.Dispose()
        myPen.Dispose()

    End Sub

    ''' <summary>
    ''' The form is hidden and TopMost dropped so the settings dialog is not covered; both are
    ''' restored after the Try, so the form reappears even when the dialog throws.
    ''' </summary>
    Private Sub swfbOptions_Click(sender As Object, e As EventArgs) Handles swfbOptions.Click

        With Me
            Dim SaveTopMost As Boolean = .TopMost
            Try
                Me.Visible = False
                .TopMost = False

                Using ff As New frmSettings(myCADselect)
                    ' SelectTab is zero-based, so the dialog opens on its second tab.
                    ff.swftbOptions.SelectTab(1)
                    ff.ShowDialog()
                End Using
            Catch ex As Exception
                myCADstandard.myCAD_WriteInLog("miOptions_Click", False, Nothing)
                myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try
            .TopMost = SaveTopMost
            Me.Visible = True
        End With

    End Sub

    Private Sub swfcbOther_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbOther.CheckedChanged
        If swfcbOther.Checked = False Then
            swftbOther.Enabled = False
        Else
            swftbOther.Enabled = True
        End If
    End Sub

    Private Sub swfrbFolders_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbFolders.CheckedChanged
        EnableForm()
    End Sub

    Private Sub swfrbFiles_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbFiles.CheckedChanged
        EnableForm()
    End Sub

    ''' <summary>
    ''' In folders mode the property filter is forced off and locked, so an Apply in that mode saves
    ''' swfcbProperty as False. Example: folders chosen with the property box ticked gives an
    ''' unticked, disabled box and a disabled property group.
    ''' </summary>
    Private Sub EnableForm()

        If swfrbFolders.Checked = True Then
            swfcbProperty.Checked = False
            swfcbProperty.Enabled = False
            swfgFilterProperty.Enabled = swfcbProperty.Checked
        Else
            swfcbProperty.Enabled = True
        End If
        ' The type panel is usable only in files mode.
        upFilesTypes.Enabled = swfrbFiles.Checked
        swfgFilterProperty.Enabled = swfcbProperty.Checked

    End Sub

End Class
